' Builds and resets the drawing surface of the symbol builder form, works out the page size, and
' handles a few document and control events. init clears the active document and places the start
' and end marker points. It then sets grid, snap and render options and passes the document to
' DrawingCommands1. Undo recording is off for the whole setup, and the history is cleared
' afterwards, so none of the setup can be undone. getPageBox turns the selected category text into
' page dimensions matching the ISO A4 to A0 sheet sizes. The event handlers highlight the last
' selection while figures draw, open a text editor on double-clicked text, and keep view and mode
' changes out of the undo history.
Imports MiviTro.Geometry
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports vdControls

Partial Public Class SymbolBuilder
    Inherits System.Windows.Forms.Form

#Region "FORM HELPING FUNCTIONS"


    ''' <summary>
    ''' Returns Nothing when no category is selected; otherwise it starts from 297 by 210 and tests
    ''' the digits "3", "2", "1" and "0" in that order, so the first match wins and text with none
    ''' of them keeps the default. "Landscape" then swaps the two values, e.g. "A3 Landscape" gives
    ''' 420 by 297, swapped to width 297 and height 420.
    ''' </summary>
    Public Function getPageBox() As Box
        Dim width As Single = 297
        Dim height As Single = 210


        If ToolStripComboBoxCategories.SelectedItem IsNot Nothing Then
            If ToolStripComboBoxCategories.SelectedItem = "Custom" Then
                width = _custom_size_height
                height = _custom_size_width
            Else
                If ToolStripComboBoxCategories.SelectedItem.ToString.Contains("3") Then
                    width = 420
                    height = 297
                ElseIf ToolStripComboBoxCategories.SelectedItem.ToString.Contains("2") Then
                    width = 594
                    height = 420
                ElseIf ToolStripComboBoxCategories.SelectedItem.ToString.Contains("1") Then
                    width = 841
                    height = 594
                ElseIf ToolStripComboBoxCategories.SelectedItem.ToString.Contains("0") Then
                    width = 1189
                    height = 841
                End If
                If ToolStripComboBoxCategories.SelectedItem.ToString.Contains("Landscape") Then
                    Dim W = width
                    width = height
                    height = W
                End If
            End If
            ' A scale of 1 leaves both values as they are.
            Dim defaultScale As Single = 1
            height *= defaultScale
            width *= defaultScale
            ' The first corner takes height as its X and the second takes width as its Y, so the
            ' example above gives corners (420, 0) and (0, 297).
            Return New Box(New gPoint(height, 0), New gPoint(0, width))
        Else
            Return Nothing
        End If
    End Function

    Private Sub ActiveDoc_OnDrawAfter(ByVal sender As Object, ByVal render As vdRender) Handles ActiveDoc.OnDrawAfter

    End Sub

    ''' <summary>
    ''' Resets through init with isOpen left False, so the document is also marked loaded and
    ''' redrawn.
    ''' </summary>
    Private Sub ToolStripButtonNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonNew.Click

        init()

        RefreshFormName("")

    End Sub
    ''' <summary>
    ''' Keeps the document itself out of the property grid by cancelling the change and clearing the
    ''' selection.
    ''' </summary>
    Private Sub grid_SelectedObjectChange(ByVal newObject As Object, ByRef cancel As Boolean) Handles grid.SelectedObjectChange
        If TypeOf newObject Is vdDocument Then
            cancel = True
            grid.SelectedObject = Nothing
        End If
    End Sub


    ''' <summary>
    ''' With isOpen True, IsLoad stays False and no redraw happens here.
    ''' </summary>
    Public Sub init(Optional ByVal isOpen As Boolean = False)
        IsLoad = False
        SymbolBlock = Nothing

        If FromFrame = True Then
            ToolStripTextBoxName.Text = "Frame Name..."
        Else
            ToolStripTextBoxName.Text = "Symbol Name..."
        End If

        ActiveDoc = BuilderDrawingControl1.VdFramedControl1.BaseControl.ActiveDocument
        BaseControl = BuilderDrawingControl1.VdFramedControl1.BaseControl
        SymbolsActiveDoc = SymbolsDocument.Document


        ActiveDoc.[New]()

        ' Recording stays disabled until PopEnable below, and the history is cleared before that,
        ' so every change made during setup is discarded.
        ActiveDoc.UndoHistory.PushEnable(False)

        DrawingCommands1.ActiveDoc = ActiveDoc
        BuilderDrawingControl1.VdFramedControl1.ShowMenu(False)

        BuilderDrawingControl1.VdFramedControl1.SetLayoutStyle(vdFramedControl.LayoutStyle.HorizodalScroll, True)
        BuilderDrawingControl1.VdFramedControl1.SetLayoutStyle(vdFramedControl.LayoutStyle.VericalScroll, True)
        BuilderDrawingControl1.VdFramedControl1.SetLayoutStyle(vdFramedControl.LayoutStyle.LayoutTab, False)
        BuilderDrawingControl1.VdFramedControl1.SetLayoutStyle(vdFramedControl.LayoutStyle.StatusBar, False)

        BuilderDrawingControl1.VdFramedControl1.BaseControl.ActiveDocument.ShowUCSAxis = False

        grid = BuilderDrawingControl1.VdFramedControl1.vdGrid


        ActiveDoc.FreezeGridEvents = False

        grid.SelectedObject = Nothing

        ' The rectangle is never added to the document; it only gives the two marker positions,
        ' half its height above and below its centre, 1 unit apart vertically.
        Dim r As New vdRect(Nothing, New gPoint, 1, 1, 0)
        Dim p1 As New vdPoint(ActiveDoc, r.BoundingBox.MidPoint + (r.BoundingBox.Height / 2 * New gPoint(0, 1, 0)))
        StartPoint = p1

        Dim p2 As New vdPoint(ActiveDoc, r.BoundingBox.MidPoint - (r.BoundingBox.Height / 2 * New gPoint(0, 1, 0)))
        EndPoint = p2

        p1.Label = "start"
        p2.Label = "end"
        ActiveDoc.PointStyleSize = 0.025
        p1.PenColor.SystemColor = Color.Lime
        p2.PenColor.SystemColor = Color.Fuchsia
        p1.PenWidth = 0.005
        p2.PenWidth = 0.005

        ' Frames get neither marker and plans get only the start point, although StartPoint and
        ' EndPoint are assigned in every case.
        If FromFrame = False Then
            ActiveDoc.Model.Entities.Add(p1)
            If FromPlan = False Then ActiveDoc.Model.Entities.Add(p2)
        End If


        ActiveDoc.GridMeasure.GridColor.SystemColor = Color.DimGray
        ActiveDoc.GridMeasure.TextColor.SystemColor = Color.DimGray
        ActiveDoc.GridMeasure.LineWeightMinor = VdConstLineWeight.LW_0
        ActiveDoc.GridMeasure.LineWeight = VdConstLineWeight.LW_0
        ActiveDoc.GridMeasure.DisplayText = False

        ActiveDoc.GridMeasure.MinGridLineDistance = 0
        ActiveDoc.SnapSpaceX = 0.01
        ActiveDoc.SnapSpaceY = 0.01
        ActiveDoc.OsnapModePreserve = True
        ActiveDoc.OsnapDialogKey = Keys.None
        ActiveDoc.OrbitActionKey = Integer.MaxValue

        ActiveDoc.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.ON
        ActiveDoc.PenCapsSquare = True

        ActiveDoc.EnableAutoFocus = True
        ActiveDoc.GlobalRenderProperties.EnableMiddleGripForPolylines = True
        ActiveDoc.GlobalRenderProperties.EnableMiddleGripForLines = True

        ActiveDoc.LockLayerMethod = &H7F

        ActiveDoc.OsnapModePreserve = True

        ActiveDoc.osnapMode = OsnapMode.NONE

        DrawingCommands1.init(DrawingCommands.ModuleParentEnum.SymbolBuilder, ActiveDoc, BuilderDrawingControl1.VdFramedControl1.CommandLine, grid, BuilderDrawingControl1.VdFramedControl1.BaseControl, Nothing, Nothing)
        ActiveDoc.ZoomExtents()

        DrawingCommands1.ToolStripButtonShowGrid.Checked = True

        NumericUpDownElevation.Value = 0
        NumericUpDownInstallationPoints.Value = 1
        NumericUpDownPrice.Value = 0
        TextBoxLegendDescriptionSchematic.Text = ""

        ComboBoxEndDir.SelectedIndex = 0
        ComboBoxStartDir.SelectedIndex = 0

        If ToolStripComboBoxCategories.SelectedItem Is Nothing Then ToolStripComboBoxCategories.SelectedIndex = 0
        ' Switching Dock to None and back to Fill makes the control lay itself out again with the
        ' layout styles set above.
        BuilderDrawingControl1.VdFramedControl1.Dock = DockStyle.None

        BuilderDrawingControl1.VdFramedControl1.Dock = DockStyle.Fill


        ActiveDoc.FreezeEntityDrawEvents.Push(False)
        If SaveToBlock Is Nothing Then
            ' The tenfold view enlargement applies only to plans that are not saving into an
            ' existing block, and it follows the ZoomExtents above.
            If FromPlan = True Then ActiveDoc.ViewSize *= 10
        End If
        ' Frames use a coarser snap of 0.1 instead of 0.01 and a minimum grid line distance of 5.
        If FromFrame = True Then
            ActiveDoc.GridMeasure.MinGridLineDistance = 5
            ActiveDoc.SnapSpaceX = 0.1
            ActiveDoc.SnapSpaceY = 0.1

        End If

        FrameAttributes = Nothing

        If isOpen = False Then
            IsLoad = True
            ActiveDoc.Redraw()
        End If

        ActiveDoc.UndoHistory.Clear()
        ActiveDoc.UndoHistory.ClearRedoStack()
        ActiveDoc.UndoHistory.PopEnable()

        scCustomAttributes.Panel1.Visible = False

    End Sub

    ''' <summary>
    ''' cancel is never set, so each figure still draws normally after the highlight call.
    ''' </summary>
    Private Sub ActiveDoc_OnDrawFigure(ByVal sender As Object, ByVal render As vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnDrawFigure

        DrawingFunctions.DrawingFunctions.HighlightSelectedFigure(sender, render, _lastSelection)


    End Sub
#End Region

#Region "Symbol Text"


    Private Sub BaseControl_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles BaseControl.MouseDoubleClick
        Dim point As Point
        Dim selEnt As vdFigure = Nothing
        ' After a middle-button zoom the handler still goes on to pick an entity at the click
        ' point.
        If e.Button = MouseButtons.Middle Then
            ActiveDoc.ZoomExtents()
            ActiveDoc.Redraw()

        End If

        point = e.Location
        point.X = Math.Abs(point.X)
        point.Y = Math.Abs(point.Y)

        ActiveDoc.CCS_CursorPos()

        ' The pick uses the client-area mouse position with its coordinates forced non-negative.
        selEnt = ActiveDoc.Model.GetEntityFromPoint(point, ActiveDoc.GlobalRenderProperties.PickSize, False)
        If TypeOf selEnt Is vdMText Or TypeOf selEnt Is vdText Then
            ' The editor is modal, so the text entity is edited before this handler returns.
            Using F As New TextEditor

                F.TextEntity = selEnt
                F.ShowDialog(Me)
            End Using
        End If
    End Sub

#End Region

    Private Sub ActiveDoc_OnUndoStoreValue(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object, ByRef Cancel As Boolean) Handles ActiveDoc.OnUndoStoreValue
        ' Lowercasing makes the name checks case-insensitive; propName is ByVal, so the caller's
        ' value is unchanged.
        propName = propName.ToLower
        ' Cancelling these keeps zooms, pans and snap, ortho or osnap toggles from creating undo
        ' steps, so undo only reverts drawing edits.
        If propName = "viewcenter" Or propName = "viewsize" Or propName = "snapmode" Or propName = "orthomode" Or propName = "osnapmode" Then
            Cancel = True
        End If
    End Sub

End Class
