' Provides a form for drawing and editing two curves, labelled "max" and "min", over a logarithmic
' chart entity in a drawing document, with an optional background image inserted as a block.
' Opening a file fills the cached fields LogScale, Image, CurveMax and CurveMin by scanning the
' model for the first non-deleted entity of the right type or label. Each grid lists one curve's
' vertices, mapped into chart values through LogScale and the multiplier boxes; edits in a grid go
' back through the inverse mapping. The UnderOpen, underLoad and UnderImageSet flags stop change
' handlers from writing back while controls are being filled. A trailing "*" in the window title
' marks unsaved changes, and closing and OK both depend on it.
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdEventArgs
Imports CustomVDFObjects
Imports MiviTro.Actions

Public Class CurveEditor

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below receive the drawing events; assigned in
    ''' Load from the control's document.
    ''' </summary>
    Friend WithEvents ActiveDoc As vdDocument
    ''' <summary>
    ''' Executable folder with a trailing backslash, used as the document's support path both at
    ''' load and again after every file open.
    ''' </summary>
    Dim path As String = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\"
    ''' <summary>
    ''' Stays True until Load has filled the default range boxes, so OnAfterModifyObject does not
    ''' mark the form modified during setup.
    ''' </summary>
    Dim underLoad As Boolean = True
    ''' <summary>
    ''' Set by the caller before the form loads; when not Nothing, Load opens this file after
    ''' configuring the document.
    ''' </summary>
    Friend OpenFileName As String = Nothing
    ''' <summary>
    ''' When True, Load disables the toolbar and editing panel, and FormClosing skips the save
    ''' prompt.
    ''' </summary>
    Friend ReadOnlyMode As Boolean = False
    ''' <summary>
    ''' Cached chart entity that every curve-to-value mapping depends on; Nothing means no chart, so
    ''' the curve grids stay empty and drawing a curve is refused.
    ''' </summary>
    Private LogScale As LogarithmicScale = Nothing
    ''' <summary>
    ''' Colour applied to the polyline preview while a curve is being drawn: set to Lime before
    ''' drawing "max" and to Fuchsia before drawing "min".
    ''' </summary>
    Private DrawColor As Color = Color.Lime

    ''' <summary>
    ''' A title ending in "*" means there are unsaved changes. Yes triggers Save, and the close is
    ''' cancelled if the asterisk survives (for example, when the Save As dialog was dismissed).
    ''' Cancel keeps the form open.
    ''' </summary>
    Private Sub CurveEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Me.Text.EndsWith("*") And Not ReadOnlyMode Then
            Dim res As DialogResult = MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If res = DialogResult.Yes Then
                ToolStripButtonSave.PerformClick()
                If Me.Text.EndsWith("*") Then
                    e.Cancel = True
                End If
            ElseIf res = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
        ' Document actions are cleared only when the close actually goes ahead, so a cancelled
        ' close leaves the editing state intact.
        If Not e.Cancel Then
            ActiveDoc.ActionRemoveAll(False)
        End If
    End Sub
    ''' <summary>
    ''' Configures the drawing document's colours, snapping and grips, then fills the chart range
    ''' boxes with the same defaults ButtonDrawChart falls back to (X 1–100, Y 0.01–10000).
    ''' </summary>
    Private Sub CurveEditor_Load(sender As Object, e As EventArgs) Handles Me.Load

        Functions.SetCulture(True)
        ToolStripButtonUndoLastPoint.Visible = False
        BaseControl.ActiveDocument.ShowUCSAxis = False
        ' ActiveDoc is assigned before the range boxes are filled, so their TextChanged handler
        ' already sees a document at that point.
        ActiveDoc = BaseControl.ActiveDocument
        ActiveDoc.GlobalRenderProperties.CursorAxisColor = Color.White
        ActiveDoc.GlobalRenderProperties.CursorPickColor = Color.White
        ActiveDoc.SupportPath = path
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.EnableAutoGripOn = True
        ActiveDoc.Palette.Background = Color.Gray
        ActiveDoc.OsnapModePreserve = True
        ActiveDoc.OsnapCrossPointsAddvalue = OsnapPoints.OsnapCrossPointsAddenum.NONE
        ActiveDoc.GlobalRenderProperties.OsnapColor = Color.Black
        ActiveDoc.GlobalRenderProperties.ShowGripsOnActions = False
        TextBoxMinX.Text = 1
        TextBoxMaxX.Text = 100
        TextBoxMinY.Text = 0.01
        TextBoxMaxY.Text = 10000
        CheckBoxInMultiple.Checked = True
        ' Cleared only after the defaults are in place, so from here on document modifications
        ' mark the title with "*".
        underLoad = False
        ActiveDoc.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.OFF
        ' The file is opened only after the document settings above are applied.
        If Not OpenFileName Is Nothing Then
            OpenFile(OpenFileName)
        End If
        ' Read-only mode appends its suffix after SetText so that the title reflects the opened
        ' file first.
        SetText()

        If ReadOnlyMode Then
            ToolStrip1.Enabled = False
            SplitContainer2.Enabled = False
            Text = Text & " [Read Only]"
        End If

    End Sub
    ''' <summary>
    ''' While the polyline command runs, its in-progress entity is recoloured and redrawn with
    ''' DrawColor, so the preview already matches the colour the finished curve receives.
    ''' </summary>
    Private Sub ActiveDoc_OnActionDraw(sender As Object, action As Object, isHideMode As Boolean, ByRef cancel As Boolean) Handles ActiveDoc.OnActionDraw

        If TypeOf action Is MiviTro.Professional.CommandActions.ActionPolyLine Then
            Dim line As vdPolyline = DirectCast(DirectCast(action, MiviTro.Professional.CommandActions.ActionPolyLine).Entity, vdPolyline)
            line.PenColor.SystemColor = DrawColor
            line.PenWidth = 0.035

            line.Draw(action.render)
        End If

    End Sub
    ''' <summary>
    ''' Accepts only non-empty numeric text greater than zero, so "0", "-5" or "abc" all return
    ''' False and callers keep their previous or default value.
    ''' </summary>
    Function myIsNumeric(v As String) As Boolean

        If Not v Is Nothing AndAlso v.Length > 0 AndAlso IsNumeric(v) AndAlso v > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Pushes valid range values from any of the four boxes into the first live chart entity, then
    ''' rebuilds both grids because the value mapping depends on the range. Invalid fields are
    ''' skipped individually, so typing "0" in MinY leaves the chart's old minY unchanged. The
    ''' handler does nothing while a file is being opened, since setLogScale fills these boxes
    ''' itself.
    ''' </summary>
    Private Sub TextBoxMinMax_TextChanged(sender As Object, e As EventArgs) Handles TextBoxMinY.TextChanged, TextBoxMinX.TextChanged, TextBoxMaxY.TextChanged, TextBoxMaxX.TextChanged

        If Not ActiveDoc Is Nothing AndAlso Not UnderOpen Then
            For Each ent As vdFigure In ActiveDoc.Model.Entities
                If TypeOf ent Is LogarithmicScale AndAlso Not ent.Deleted Then
                    If myIsNumeric(TextBoxMinX.Text) Then DirectCast(ent, LogarithmicScale).minX = TextBoxMinX.Text
                    If myIsNumeric(TextBoxMinY.Text) Then DirectCast(ent, LogarithmicScale).minY = TextBoxMinY.Text
                    If myIsNumeric(TextBoxMaxX.Text) Then DirectCast(ent, LogarithmicScale).maxX = TextBoxMaxX.Text
                    If myIsNumeric(TextBoxMaxY.Text) Then DirectCast(ent, LogarithmicScale).maxY = TextBoxMaxY.Text
                    ent.Update()
                    ActiveDoc.Redraw(True)
                    refreshMax()
                    refreshMin()
                    SetText("*")
                    ' Only the first live chart is updated.
                    Exit For
                End If
            Next


        End If


    End Sub
    ''' <summary>
    ''' Finds the first non-deleted chart entity and copies its range, multipliers, linear-step
    ''' settings, visibility and multiple flag into the controls. It is called from OpenFile while
    ''' UnderOpen is True, so the TextChanged and CheckedChanged handlers ignore these assignments.
    ''' If no chart exists, LogScale stays Nothing and the controls keep their values.
    ''' </summary>
    Private Sub setLogScale()

        LogScale = Nothing
        For Each ent As vdFigure In ActiveDoc.Model.Entities
            If TypeOf ent Is LogarithmicScale And Not ent.Deleted Then
                LogScale = ent
                GroupBoxLogChartMixMax.Visible = True
                TextBoxMinX.Text = LogScale.minX
                TextBoxMaxX.Text = LogScale.maxX
                TextBoxMinY.Text = LogScale.minY
                TextBoxMaxY.Text = LogScale.maxY
                TextBoxMultiplierX.Text = LogScale.multiX
                TextBoxMultiplierY.Text = LogScale.multiY
                CheckBoxNonLog.Checked = LogScale.NonLogScale
                TextBoxStepValueX.Text = LogScale.NonLogScalesStepX
                TextBoxStepValueY.Text = LogScale.NonLogScalesStepY
                If ent.visibility = vdFigure.VisibilityEnum.Invisible Then
                    CheckBoxHideChart.Checked = True
                Else
                    CheckBoxHideChart.Checked = False
                End If
                CheckBoxInMultiple.Checked = LogScale.InMultiX

                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' The single background-image insert the image controls act on; Nothing when there is no
    ''' image.
    ''' </summary>
    Dim Image As vdInsert
    ''' <summary>
    ''' True while the scale spinners are set from code, so their ValueChanged handlers do not write
    ''' the same scale back and redraw.
    ''' </summary>
    Dim UnderImageSet As Boolean
    ''' <summary>
    ''' Takes the first non-deleted insert as the background image and enables the image settings
    ''' only when one is found. The scale spinners are filled under the UnderImageSet guard.
    ''' </summary>
    Private Sub setImage()

        Image = Nothing
        GroupBoxImageSettings.Enabled = False
        For Each ent As vdFigure In ActiveDoc.Model.Entities
            If TypeOf ent Is vdInsert And Not ent.Deleted Then
                Image = DirectCast(ent, vdInsert)
                If ent.visibility = vdFigure.VisibilityEnum.Invisible Then
                    CheckBoxHideImage.Checked = True
                Else
                    CheckBoxHideImage.Checked = False
                End If
                GroupBoxImageSettings.Enabled = True
                UnderImageSet = True
                NumericUpDownImageScaleX.Value = Image.Xscale
                NumericUpDownImageScaleY.Value = Image.Yscale
                UnderImageSet = False
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' The curve labelled "max". The label is what lets SetMax find it again after a file is
    ''' reopened.
    ''' </summary>
    Private CurveMax As vdPolyline = Nothing
    ''' <summary>
    ''' Re-resolves CurveMax from the model each time, so a curve deleted elsewhere (Deleted = True)
    ''' is no longer picked up.
    ''' </summary>
    Private Sub SetMax()

        If Not ActiveDoc Is Nothing Then
            CurveMax = Nothing
            For Each ent As vdFigure In ActiveDoc.Model.Entities
                If ent.Label = "max" AndAlso Not ent.Deleted Then
                    CurveMax = ent
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the max grid from scratch: each vertex becomes one row, in vertex order, which
    ''' CellValueChanged and the point buttons rely on when they treat a row index as a vertex
    ''' index.
    ''' </summary>
    Private Sub refreshMax()

        If Not ActiveDoc Is Nothing Then
            SetMax()
            DataGridViewMaxCurve.Rows.Clear()
            If Not CurveMax Is Nothing AndAlso Not LogScale Is Nothing Then
                ' Points are mapped through LogScale, so without a chart the grid stays
                ' empty.
                Dim pts As gPoints = LogScale.getPointsFromPolyline(CurveMax)
                ' Multipliers default to 1 and are used only when the box holds a positive number.
                ' Example: with multiplier X of 2, a mapped x of 5.12345 shows as 10.2469 after
                ' rounding to 4 decimals.
                Dim MultiX As Double = 1
                Dim MultiY As Double = 1
                If TextBoxMultiplierX.Text.Length > 0 AndAlso IsNumeric(TextBoxMultiplierX.Text) AndAlso TextBoxMultiplierX.Text > 0 Then MultiX = TextBoxMultiplierX.Text
                If TextBoxMultiplierY.Text.Length > 0 AndAlso IsNumeric(TextBoxMultiplierY.Text) AndAlso TextBoxMultiplierY.Text > 0 Then MultiY = TextBoxMultiplierY.Text
                For Each pt As gPoint In pts
                    DataGridViewMaxCurve.Rows.Add(Math.Round(pt.x * MultiX, 4), Math.Round(pt.y * MultiY, 4))
                Next
            End If
        End If



    End Sub
    ''' <summary>
    ''' Set when a grip on the max curve is dragged; ActionEnd uses it to refresh that grid once the
    ''' drag finishes, instead of on every move.
    ''' </summary>
    Private gripsMax As Boolean = False
    Private gripsMin As Boolean = False
    ''' <summary>
    ''' True while OpenFile loads a document, so change handlers do not write control values back
    ''' into the entities being read.
    ''' </summary>
    Private UnderOpen As Boolean = False
    ''' <summary>
    ''' Passed to the chart command when a new chart is drawn; the caller sets it before showing the
    ''' form.
    ''' </summary>
    Public IsTimeCurrent As Boolean
    Private CurveMin As vdPolyline = Nothing
    ''' <summary>
    ''' Same lookup as SetMax, for the curve labelled "min".
    ''' </summary>
    Private Sub SetMin()

        If Not ActiveDoc Is Nothing Then
            CurveMin = Nothing
            For Each ent As vdFigure In ActiveDoc.Model.Entities
                If ent.Label = "min" AndAlso Not ent.Deleted Then
                    CurveMin = ent
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Mirror of refreshMax for the min curve and its grid, using the same multiplier rules and
    ''' 4-decimal rounding.
    ''' </summary>
    Private Sub refreshMin()

        If Not ActiveDoc Is Nothing Then
            SetMin()
            DataGridViewMinCurve.Rows.Clear()
            If Not CurveMin Is Nothing AndAlso Not LogScale Is Nothing Then
                Dim MultiX As Double = 1

                Dim MultiY As Double = 1
                If TextBoxMultiplierX.Text.Length > 0 AndAlso IsNumeric(TextBoxMultiplierX.Text) AndAlso TextBoxMultiplierX.Text > 0 Then MultiX = TextBoxMultiplierX.Text
                If TextBoxMultiplierY.Text.Length > 0 AndAlso IsNumeric(TextBoxMultiplierY.Text) AndAlso TextBoxMultiplierY.Text > 0 Then MultiY = TextBoxMultiplierY.Text

                Dim pts As gPoints = LogScale.getPointsFromPolyline(CurveMin)
                For Each pt As gPoint In pts
                    DataGridViewMinCurve.Rows.Add(Math.Round(pt.x * MultiX, 4), Math.Round(pt.y * MultiY, 4))
                Next
            End If
        End If



    End Sub
    ''' <summary>
    ''' Requires a chart first, because curve rows are computed through it. An existing live "max"
    ''' curve is replaced only after confirmation; it is marked deleted, not removed from the
    ''' collection.
    ''' </summary>
    Private Sub ButtonInsertMax_Click(sender As Object, e As EventArgs) Handles ButtonInsertMax.Click

        If LogScale Is Nothing Then
            MessageBox.Show("Please insert the logarithmic chart first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MessageBox.Show("Draw curve points", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        CurveMax = Nothing
        For Each ent As vdFigure In ActiveDoc.Model.Entities
            If ent.Label = "max" And Not ent.Deleted Then
                Dim res As DialogResult = MessageBox.Show("Remove existing curve?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                If res = DialogResult.Cancel Then
                    Exit Sub
                Else
                    ent.Deleted = True
                    Exit For
                End If
            End If
        Next

        ' Set before the command starts so OnActionDraw colours the preview lime.
        DrawColor = Color.Lime
        ActiveDoc.Redraw(True)
        ' Clears the grid now that the old curve is gone, before the user starts picking points.
        refreshMax()
        ' The undo button (and Ctrl+Z) is available only while the polyline command is running,
        ' because it posts "U" into that command.
        ToolStripButtonUndoLastPoint.Visible = True
        ' When the command completes with True, the new polyline is the last model entity. It
        ' receives the lime colour, pen width and "max" label so later scans and file reloads can
        ' find it.
        If ActiveDoc.CommandAction.CmdPolyLine("USER") Then
            Dim PolyLine As vdPolyline = ActiveDoc.Model.Entities.Last
            PolyLine.PenColor.SystemColor = Color.Lime
            PolyLine.Label = "max"
            PolyLine.PenWidth = 0.035
            PolyLine.Update()
            CurveMax = PolyLine
        End If
        ToolStripButtonUndoLastPoint.Visible = False
        ActiveDoc.Redraw(True)
        refreshMax()
        ' The title is marked modified even if drawing was cancelled, since an old curve may
        ' already have been deleted.
        SetText("*")

    End Sub
    ''' <summary>
    ''' Runs when any action ends. Grids refresh only after a grip action, and only for a curve
    ''' whose grips were moved, which the flags set in OnMoveGripPointsAt record.
    ''' </summary>
    Private Sub ActiveDoc_ActionEnd(sender As Object, actionName As String) Handles ActiveDoc.ActionEnd

        If actionName.ToLower.Contains("grip") And gripsMax Then
            refreshMax()
            gripsMax = False
        End If
        If actionName.ToLower.Contains("grip") And gripsMin Then
            refreshMin()
            gripsMin = False
        End If

    End Sub
    ''' <summary>
    ''' Records which curve is being grip-edited by comparing the sender with the cached curve
    ''' references; other entities are ignored.
    ''' </summary>
    Private Sub ActiveDoc_OnMoveGripPointsAt(sender As Object, Indexes As Int32Array, dx As Double, dy As Double, dz As Double, ByRef cancel As Boolean) Handles ActiveDoc.OnMoveGripPointsAt

        If TypeOf sender Is vdPolyline Then

            If sender Is CurveMax Then
                gripsMax = True
            ElseIf sender Is CurveMin Then
                gripsMin = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' True only when the document has a non-empty file name that exists on disk, so a never-saved
    ''' document is treated as untitled.
    ''' </summary>
    Public Function FileExist() As Boolean

        If Not ActiveDoc.FileName Is Nothing AndAlso ActiveDoc.FileName.Length > 0 AndAlso IO.File.Exists(ActiveDoc.FileName) Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Saves in place when the file exists; otherwise it falls through to Save As. SetText without
    ''' an argument drops the "*" from the title, which FormClosing and OK check.
    ''' </summary>
    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click

        If FileExist() Then
            ActiveDoc.SaveAs(ActiveDoc.FileName)
            SetText()
            MessageBox.Show("Save complete", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ToolStripButtonSaveAs.PerformClick()
        End If

    End Sub
    ''' <summary>
    ''' If the dialog is cancelled, nothing is saved and the title keeps its "*".
    ''' </summary>
    Private Sub ToolStripButtonSaveAs_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveAs.Click

        Dim OpenFile As New SaveFileDialog
        OpenFile.Filter = "VDML Files (*.vdml)|*.vdml"
        If OpenFile.ShowDialog = DialogResult.OK Then
            ActiveDoc.SaveAs(OpenFile.FileName)
            SetText()
            MessageBox.Show("Save complete", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Loads under the UnderOpen guard, then rebuilds the cached image, chart and curve references.
    ''' Curve grids are filled only when a chart exists, because rows are mapped through it; without
    ''' a chart the chart settings group is hidden.
    ''' </summary>
    Private Sub OpenFile(FileName As String)

        If IO.File.Exists(FileName) Then
            UnderOpen = True
            ActiveDoc.Open(FileName)
            ' The support path is set again after Open.
            ActiveDoc.SupportPath = path
            setImage()
            setLogScale()
            If Not LogScale Is Nothing Then
                refreshMax()
                refreshMin()
                SetText()
            Else
                GroupBoxLogChartMixMax.Visible = False
            End If
            UnderOpen = False
            ' Called directly after the guard is cleared so the chart's visibility matches the
            ' checkbox state that setLogScale just loaded.
            CheckBoxHideChart_CheckedChanged(Nothing, Nothing)
        End If

    End Sub
    Private Sub ToolStripButtonOpen_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOpen.Click
        Dim OpenDialog As New OpenFileDialog
        OpenDialog.Filter = "VDML Files (*.vdml)|*.vdml"
        If OpenDialog.ShowDialog = DialogResult.OK Then
            OpenFile(OpenDialog.FileName)
        End If
    End Sub
    ''' <summary>
    ''' Builds the title from the saved file name, or "Untitle" when the file does not exist yet.
    ''' Passing "*" marks unsaved changes.
    ''' </summary>
    Private Sub SetText(Optional ByVal asterix As String = "")
        If FileExist() Then
            Me.Text = "CurveEditor - " & ActiveDoc.FileName & asterix
        Else
            Me.Text = "CurveEditor - Untitle" & asterix
        End If
    End Sub
    ''' <summary>
    ''' OK is allowed only for a saved file with no pending changes; the form then closes with
    ''' DialogResult OK.
    ''' </summary>
    Private Sub ToolStripButtonOK_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOK.Click

        If Not FileExist() Or Text.EndsWith("*") Then
            MessageBox.Show("Please save the file first...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        DialogResult = DialogResult.OK
        Close()

    End Sub
    ''' <summary>
    ''' Invalid or non-positive range text falls back to the defaults. Example: MinY "abc" with the
    ''' other boxes valid uses minY 0.01.
    ''' </summary>
    Private Sub ButtonDrawChart_Click(sender As Object, e As EventArgs) Handles ButtonDrawChart.Click

        Dim minX As Double = 1
        Dim minY As Double = 0.01
        Dim maxX As Double = 100
        Dim maxY As Double = 10000
        If myIsNumeric(TextBoxMinX.Text) Then minX = TextBoxMinX.Text
        If myIsNumeric(TextBoxMinY.Text) Then minY = TextBoxMinY.Text
        If myIsNumeric(TextBoxMaxX.Text) Then maxX = TextBoxMaxX.Text
        If myIsNumeric(TextBoxMaxY.Text) Then maxY = TextBoxMaxY.Text
        ' Only when the chart command succeeds is the previous chart marked deleted and the new
        ' last entity taken as LogScale, so a cancelled placement keeps the old chart.
        If ActionLogarithmicScale.CmdLogarithmicScale(ActiveDoc, minX, minY, maxX, maxY, IsTimeCurrent) Then
            If Not LogScale Is Nothing Then LogScale.Deleted = True
            LogScale = ActiveDoc.Model.Entities.Last
            GroupBoxLogChartMixMax.Visible = True
        End If

        ActiveDoc.Redraw(False)

    End Sub
    ''' <summary>
    ''' Replaces any live background image with a new one from the chosen file. The old insert and
    ''' its block are removed, a fresh block holding a single image entity is created under a
    ''' GUID-based name, and the user places it.
    ''' </summary>
    Private Sub ButtonAddImage_Click(sender As Object, e As EventArgs) Handles ButtonAddImage.Click

        Dim OpenFile As New OpenFileDialog
        OpenFile.Filter = "Image files|*.jpg;*.jpeg;*.gif;*.png;*.bmp"
        If OpenFile.ShowDialog = DialogResult.OK Then
            ' Removal from the entity collection happens after the loop, because removing items
            ' from a collection while enumerating it with For Each is not allowed.
            Dim removeList As New List(Of vdFigure)
            For Each ent As vdFigure In ActiveDoc.Model.Entities
                If TypeOf ent Is vdInsert And Not ent.Deleted Then
                    Dim res As DialogResult = MessageBox.Show("Remove existing image?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                    If res = DialogResult.Cancel Then
                        ' Cancelling at a prompt aborts the whole operation, but any inserts
                        ' already marked deleted in this loop stay deleted.
                        Exit Sub
                    Else
                        ent.Deleted = True
                        DirectCast(ent, vdInsert).Block.Deleted = True
                        ActiveDoc.Blocks.RemoveItem(DirectCast(ent, vdInsert).Block)
                        removeList.Add(ent)
                    End If
                End If
            Next
            For Each ent As vdFigure In removeList
                ActiveDoc.Model.Entities.RemoveItem(ent)
            Next
            ActiveDoc.Images.RemoveAll()
            Image = Nothing
            ActiveDoc.Redraw(True)
            Dim vdimage1 As vdImage = New vdImage
            vdimage1.SetUnRegisterDocument(ActiveDoc)
            vdimage1.setDocumentDefaults()
            Dim imagedef1 As vdImageDef = New vdImageDef
            imagedef1.FileName = OpenFile.FileName
            vdimage1.ImageDefinition = imagedef1
            Dim block1 As vdBlock = New vdBlock
            block1.SetUnRegisterDocument(ActiveDoc)
            block1.setDocumentDefaults()
            block1.InitializeProperties()
            ' The GUID suffix keeps the block name unique among the document's blocks, since the
            ' insert command refers to the block by name.
            block1.Name = "IMAGE_" & Functions.getGUID(False).ToString()
            block1.Update()
            block1.XrefReLoad()
            ActiveDoc.Blocks.AddItem(block1)
            block1.Entities.InsertAt(0, vdimage1)
            ' After a successful insert, the new insert is moved from the end to the start of the
            ' entity list, ahead of the chart and curves.
            If ActiveDoc.CommandAction.CmdInsert(block1.Name, "USER", 25.0, 25.0, 0.0) Then
                Dim ndinst As vdInsert = ActiveDoc.Model.Entities.Last
                ActiveDoc.Model.Entities.RemoveItem(ndinst)
                ActiveDoc.Model.Entities.InsertAt(0, ndinst)
                Image = ndinst
                ActiveDoc.Redraw(True)
                ' The spinners are filled under the UnderImageSet guard so their handlers do not
                ' write the scale back.
                UnderImageSet = True
                NumericUpDownImageScaleX.Value = Image.Xscale
                NumericUpDownImageScaleY.Value = Image.Yscale
                UnderImageSet = False
                GroupBoxImageSettings.Enabled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Unlike ButtonAddImage, live inserts and their blocks are only marked deleted and stay in
    ''' their collections; each one requires its own confirmation.
    ''' </summary>
    Private Sub ButtonRemoveImage_Click(sender As Object, e As EventArgs) Handles ButtonRemoveImage.Click

        For Each ent As vdFigure In ActiveDoc.Model.Entities
            If TypeOf ent Is vdInsert And Not ent.Deleted Then
                Dim res As DialogResult = MessageBox.Show("Please confirm", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                If res = DialogResult.Cancel Then
                    Exit Sub
                Else
                    ent.Deleted = True
                    DirectCast(ent, vdInsert).Block.Deleted = True
                End If
            End If
        Next
        ActiveDoc.Images.RemoveAll()
        Image = Nothing
        ' Unchecking runs the hide-image handler, which exits early because Image is already
        ' Nothing.
        CheckBoxHideImage.Checked = False
        GroupBoxImageSettings.Enabled = False
        ActiveDoc.Redraw(True)


    End Sub
    ''' <summary>
    ''' Marks every live chart entity deleted after confirmation. Curves are left in place, but with
    ''' LogScale cleared their grids can no longer be mapped.
    ''' </summary>
    Private Sub ButtonRemoveLogChart_Click(sender As Object, e As EventArgs) Handles ButtonRemoveLogChart.Click

        For Each ent As vdFigure In ActiveDoc.Model.Entities
            If TypeOf ent Is LogarithmicScale And Not ent.Deleted Then
                Dim res As DialogResult = MessageBox.Show("Please confirm", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                If res = DialogResult.Cancel Then
                    Exit Sub
                Else
                    ent.Deleted = True

                End If
            End If
        Next
        LogScale = Nothing
        ' Cleared after LogScale is Nothing, so the hide-chart handler takes its early-exit
        ' branch.
        CheckBoxHideChart.Checked = False
        ActiveDoc.Redraw(True)
        GroupBoxLogChartMixMax.Visible = False
    End Sub
    ''' <summary>
    ''' Draws a cyan point over the vertex matching the selected row in each grid, on top of the
    ''' rest of the drawing. The bounds check skips the marker when the grid and the curve's vertex
    ''' count disagree.
    ''' </summary>
    Private Sub ActiveDoc_OnDrawOverAll(sender As Object, render As vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnDrawOverAll

        If Not CurveMax Is Nothing AndAlso DataGridViewMaxCurve.SelectedRows.Count > 0 Then
            Dim index As Integer = DataGridViewMaxCurve.SelectedRows(0).Index
            If index >= 0 And index < CurveMax.VertexList.Count Then
                Dim point As New vdPoint(ActiveDoc, CurveMax.VertexList.Item(index).AsgPoint)
                point.PenColor.SystemColor = Color.Cyan
                point.PenWidth = 0.035
                point.Draw(render)
            End If
        End If
        If Not CurveMin Is Nothing AndAlso DataGridViewMinCurve.SelectedRows.Count > 0 Then
            Dim index As Integer = DataGridViewMinCurve.SelectedRows(0).Index
            If index >= 0 And index < CurveMin.VertexList.Count Then
                Dim point As New vdPoint(ActiveDoc, CurveMin.VertexList.Item(index).AsgPoint)
                point.PenColor.SystemColor = Color.Cyan
                point.PenWidth = 0.035
                point.Draw(render)
            End If
        End If


    End Sub
    ''' <summary>
    ''' A redraw on selection change is what moves the cyan vertex marker drawn in OnDrawOverAll.
    ''' </summary>
    Private Sub DataGridViewMaxCurve_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridViewMaxCurve.SelectionChanged, DataGridViewMinCurve.SelectionChanged

        ActiveDoc.Redraw(True)

    End Sub
    Private Sub ToolStripButtonOrtho_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonOrtho.CheckedChanged

        If Not ActiveDoc Is Nothing Then ActiveDoc.OrthoMode = ToolStripButtonOrtho.Checked

    End Sub

    ''' <summary>
    ''' Turns object snapping on with a fixed mode value, or off entirely, depending on the toolbar
    ''' button's checked state.
    ''' </summary>
    Private Sub ToolStripButtonOBsectSnaps_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOBsectSnaps.Click

        If Not ActiveDoc Is Nothing Then
            If ToolStripButtonOBsectSnaps.Checked Then
                ActiveDoc.osnapMode = 112
            Else
                ActiveDoc.osnapMode = OsnapMode.NONE
            End If
        End If

    End Sub
    ''' <summary>
    ''' Inserts the midpoint between the selected vertex and the following one. Example: vertices at
    ''' (0,0) and (4,2) gain (2,1). The last row has no following vertex, so it is rejected.
    ''' </summary>
    Private Sub ButtonAddPointMax_Click(sender As Object, e As EventArgs) Handles ButtonAddPointMax.Click

        If Not CurveMax Is Nothing Then
            If DataGridViewMaxCurve.SelectedRows.Count > 0 Then

                Dim index As Integer = DataGridViewMaxCurve.SelectedRows(0).Index
                If index >= 0 AndAlso index < CurveMax.VertexList.Count - 1 Then
                    CurveMax.InsertVertex(index, New Vertex(gPoint.MidPoint(CurveMax.VertexList.Item(index).AsgPoint, CurveMax.VertexList.Item(index + 1).AsgPoint)))
                    CurveMax.Update()
                    refreshMax()
                    DataGridViewMaxCurve.ClearSelection()
                    ' Row index+1 is selected after the grid has been rebuilt by refreshMax, which
                    ' already holds one more row.
                    DataGridViewMaxCurve.Rows(index + 1).Selected = True
                    SetText("*")
                Else
                    MessageBox.Show("Select other than the last point...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If


            Else
                MessageBox.Show("Select a point row first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Draw the curve first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    ''' <summary>
    ''' Removes the selected vertex, but never the first or last. A removal therefore needs at least
    ''' three vertices and always leaves the curve's endpoints, so at least two vertices remain.
    ''' </summary>
    Private Sub ButtonRemovePointMax_Click(sender As Object, e As EventArgs) Handles ButtonRemovePointMax.Click
        If Not CurveMax Is Nothing Then
            If DataGridViewMaxCurve.SelectedRows.Count > 0 Then

                Dim index As Integer = DataGridViewMaxCurve.SelectedRows(0).Index
                If index > 0 AndAlso index < CurveMax.VertexList.Count - 1 Then
                    CurveMax.VertexList.RemoveAt(index)
                    CurveMax.Update()
                    refreshMax()
                    DataGridViewMaxCurve.ClearSelection()
                    ' After removal, the same row index now shows the vertex that followed the
                    ' removed one.
                    DataGridViewMaxCurve.Rows(index).Selected = True
                    SetText("*")
                    ActiveDoc.Redraw(True)
                Else
                    MessageBox.Show("Select other than the first or last point...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If


            Else
                MessageBox.Show("Select a point row first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Draw the curve first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Redraws on every scroll so the cursor-relative overlays stay in place.
    ''' </summary>
    Private Sub ActiveDoc_OnScroll(sender As Object, ByRef cx As Double, ByRef cy As Double, ByRef cancel As Boolean) Handles ActiveDoc.OnScroll
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Rejects a snap candidate farther from the cursor than 1.25 times the pick size, measured in
    ''' view units. Example: a pick size of 10 allows 12.5 pixels times the render's pixel size. The
    ''' snap point is converted from view to world and both points are then transformed back into
    ''' view space before the 2D distance is taken.
    ''' </summary>
    Private Sub ActiveDoc_OnFilterOsnap(sender As Object, args As FilterOsnapEventArgs) Handles ActiveDoc.OnFilterOsnap

        Dim PickSize As Integer = ActiveDoc.GlobalRenderProperties.PickSize
        Dim os As New gPoint
        os.CopyFrom(args.ObjectSnap)
        os = ActiveDoc.View2WorldMatrix.Transform(os)
        Dim mp As POINT = BaseControl.PointToClient(Windows.Forms.Cursor.Position)
        Dim cursor As gPoint = ActiveDoc.User2WorldMatrix.Transform(ActiveDoc.CursorPosCCS(mp))
        Dim osView As gPoint = ActiveDoc.World2ViewMatrix.Transform(os)
        Dim curView As gPoint = ActiveDoc.World2ViewMatrix.Transform(cursor)
        Dim distView As Double = osView.Distance2D(curView)
        Dim DistLimit As Double = PickSize * 1.25 * ActiveDoc.ActiveActionRender.PixelSize
        If distView > DistLimit Then
            args.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Sends "U" to the running polyline command, which removes the last picked point.
    ''' </summary>
    Private Sub ToolStripButtonUndoLastPoint_Click(sender As Object, e As EventArgs) Handles ToolStripButtonUndoLastPoint.Click
        ActiveDoc.PostCommandActionString(BaseControl, "U")
    End Sub
    ''' <summary>
    ''' Ctrl+Z mirrors the undo button, only while it is visible, which means only while a curve is
    ''' being drawn.
    ''' </summary>
    Private Sub BaseControl_KeyDown(sender As Object, e As KeyEventArgs) Handles BaseControl.KeyDown
        If ToolStripButtonUndoLastPoint.Visible AndAlso e.Control AndAlso e.KeyCode = Keys.Z Then
            ActiveDoc.PostCommandActionString(BaseControl, "U")
        End If
    End Sub
    ''' <summary>
    ''' Shared by both grids: the sender decides which curve is edited, and the row index is used as
    ''' the vertex index. The entered value is divided by the axis multiplier and converted back to
    ''' drawing coordinates through the chart. Example: multiplier X 2 and a typed 10 passes 5. Only
    ''' the coordinate of the edited column is written to the vertex.
    ''' </summary>
    Private Sub DataGridViewMaxCurve_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewMaxCurve.CellValueChanged, DataGridViewMinCurve.CellValueChanged
        Dim curve As vdPolyline
        If sender Is DataGridViewMaxCurve Then
            curve = CurveMax
        Else
            curve = CurveMin
        End If
        ' Empty or non-numeric cell values are ignored here; CellValidating normally stops them
        ' before they are committed.
        If Not curve Is Nothing AndAlso e.RowIndex >= 0 AndAlso sender.rows(e.RowIndex).cells(e.columnindex).value.ToString.Length > 0 AndAlso IsNumeric(sender.rows(e.RowIndex).cells(e.columnindex).value) Then
            Dim edit As Vertex = curve.VertexList.Item(e.RowIndex)
            Dim MultiX As Double = 1
            Dim MultiY As Double = 1
            If TextBoxMultiplierX.Text.Length > 0 AndAlso IsNumeric(TextBoxMultiplierX.Text) AndAlso TextBoxMultiplierX.Text > 0 Then MultiX = TextBoxMultiplierX.Text
            If TextBoxMultiplierY.Text.Length > 0 AndAlso IsNumeric(TextBoxMultiplierY.Text) AndAlso TextBoxMultiplierY.Text > 0 Then MultiY = TextBoxMultiplierY.Text
            Dim pt As gPoint = LogScale.GetGpointFromCurvePoint(sender.rows(e.RowIndex).cells(0).value / MultiX, sender.rows(e.RowIndex).cells(1).value / MultiY, False)
            If e.ColumnIndex = 0 Then
                edit.x = pt.x
            Else
                edit.y = pt.y
            End If
            curve.Update()
            ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' While the grid's curve exists, a cell cannot be left holding empty or non-numeric text,
    ''' which keeps CellValueChanged's division and conversion fed with numbers.
    ''' </summary>
    Private Sub DataGridViewMaxCurve_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridViewMaxCurve.CellValidating, DataGridViewMinCurve.CellValidating
        If Not If(sender Is DataGridViewMaxCurve, CurveMax, CurveMin) Is Nothing AndAlso e.RowIndex >= 0 Then
            If e.FormattedValue Is Nothing OrElse e.FormattedValue.ToString.Length <= 0 OrElse Not IsNumeric(e.FormattedValue) Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of ButtonInsertMax for the "min" curve, drawn in Fuchsia. The same chart requirement
    ''' and replace-with-confirmation rule apply.
    ''' </summary>
    Private Sub ButtonInsertMin_Click(sender As Object, e As EventArgs) Handles ButtonInsertMin.Click

        If LogScale Is Nothing Then
            MessageBox.Show("Please insert the logarithmic chart first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MessageBox.Show("Draw curve points", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        CurveMin = Nothing
        For Each ent As vdFigure In ActiveDoc.Model.Entities
            If ent.Label = "min" And Not ent.Deleted Then
                Dim res As DialogResult = MessageBox.Show("Remove existing curve?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                If res = DialogResult.Cancel Then
                    Exit Sub
                Else
                    ent.Deleted = True
                    Exit For
                End If
            End If
        Next

        ' Set before the command starts so OnActionDraw colours the preview fuchsia.
        DrawColor = Color.Fuchsia
        ActiveDoc.Redraw(True)
        refreshMin()
        ToolStripButtonUndoLastPoint.Visible = True
        ' When the command completes with True, the new last entity gets the "min" label so SetMin
        ' and later file loads can find it.
        If ActiveDoc.CommandAction.CmdPolyLine("USER") Then
            Dim PolyLine As vdPolyline = ActiveDoc.Model.Entities.Last
            PolyLine.PenColor.SystemColor = Color.Fuchsia
            PolyLine.Label = "min"
            PolyLine.PenWidth = 0.035
            PolyLine.Update()
            CurveMin = PolyLine
        End If
        ToolStripButtonUndoLastPoint.Visible = False
        ActiveDoc.Redraw(True)
        refreshMin()
        SetText("*")


    End Sub

    ''' <summary>
    ''' Same midpoint insertion as ButtonAddPointMax, applied to the min curve and its grid; the
    ''' last row is rejected.
    ''' </summary>
    Private Sub ButtonAddPointMin_Click(sender As Object, e As EventArgs) Handles ButtonAddPointMin.Click

        If Not CurveMin Is Nothing Then
            If DataGridViewMinCurve.SelectedRows.Count > 0 Then

                Dim index As Integer = DataGridViewMinCurve.SelectedRows(0).Index
                If index >= 0 AndAlso index < CurveMin.VertexList.Count - 1 Then
                    CurveMin.InsertVertex(index, New Vertex(gPoint.MidPoint(CurveMin.VertexList.Item(index).AsgPoint, CurveMin.VertexList.Item(index + 1).AsgPoint)))
                    CurveMin.Update()
                    refreshMin()
                    DataGridViewMinCurve.ClearSelection()
                    DataGridViewMinCurve.Rows(index + 1).Selected = True
                    SetText("*")
                Else
                    MessageBox.Show("Select other than the last point...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Select a point row first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Draw the curve first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

    ''' <summary>
    ''' Same removal rule as ButtonRemovePointMax: the first and last vertices of the min curve are
    ''' kept.
    ''' </summary>
    Private Sub ButtonRemvePointMin_Click(sender As Object, e As EventArgs) Handles ButtonRemvePointMin.Click

        If Not CurveMin Is Nothing Then
            If DataGridViewMinCurve.SelectedRows.Count > 0 Then

                Dim index As Integer = DataGridViewMinCurve.SelectedRows(0).Index
                If index > 0 AndAlso index < CurveMin.VertexList.Count - 1 Then
                    CurveMin.VertexList.RemoveAt(index)
                    CurveMin.Update()
                    refreshMin()
                    DataGridViewMinCurve.ClearSelection()
                    DataGridViewMinCurve.Rows(index).Selected = True
                    ActiveDoc.Redraw(True)
                    SetText("*")
                Else
                    MessageBox.Show("Select other than the first or last point...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Select a point row first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Draw the curve first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Stores the flag on the chart entity so it is saved with the file; ignored while opening or
    ''' when there is no chart.
    ''' </summary>
    Private Sub CheckBoxInMultiple_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxInMultiple.CheckedChanged
        If Not UnderOpen AndAlso Not LogScale Is Nothing Then
            LogScale.InMultiX = CheckBoxInMultiple.Checked
            SetText("*")
        End If
    End Sub

    ''' <summary>
    ''' Shared by both multiplier boxes. A non-empty numeric value is stored on the chart, and then
    ''' both grids are rebuilt. A zero or negative value is still stored on the chart, while the
    ''' grid refreshes fall back to 1 for it.
    ''' </summary>
    Private Sub TextBoxMultiplierX_TextChanged(sender As Object, e As EventArgs) Handles TextBoxMultiplierX.TextChanged, TextBoxMultiplierY.TextChanged
        If Not UnderOpen AndAlso Not LogScale Is Nothing AndAlso sender.Text.Length > 0 AndAlso IsNumeric(sender.Text) Then
            If sender Is TextBoxMultiplierX Then
                LogScale.multiX = sender.Text
            Else
                LogScale.multiY = sender.Text
            End If
            refreshMax()
            refreshMin()
            SetText("*")
        End If
    End Sub

    ''' <summary>
    ''' Fits the view to all entities and redraws.
    ''' </summary>
    Private Sub ToolStripButtonZoomAll_Click(sender As Object, e As EventArgs) Handles ToolStripButtonZoomAll.Click
        ActiveDoc.ZoomExtents()
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Does nothing without a chart. A new colour is applied to the chart's lines, which are then
    ''' rebuilt with Update.
    ''' </summary>
    Private Sub ToolStripButtonLogChartColor_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLogChartColor.Click
        If LogScale Is Nothing Then Exit Sub
        Dim ColorDialog As New ColorDialog
        ColorDialog.Color = LogScale.LinesColor.SystemColor
        If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            LogScale.LinesColor = New vdColor(ColorDialog.Color)
            LogScale.Update()
            ActiveDoc.Redraw(True)
        End If

    End Sub

    ''' <summary>
    ''' The chosen colour is applied to both the cursor axis and the pick box, keeping them the same
    ''' colour as Load did with white.
    ''' </summary>
    Private Sub ToolStripButtonCursorColor_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCursorColor.Click
        Dim ColorDialog As New ColorDialog
        ColorDialog.Color = ActiveDoc.GlobalRenderProperties.CursorAxisColor
        If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ActiveDoc.GlobalRenderProperties.CursorAxisColor = ColorDialog.Color
            ActiveDoc.GlobalRenderProperties.CursorPickColor = ColorDialog.Color
            ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Only the view's background colour changes here, and the title is not marked modified.
    ''' </summary>
    Private Sub ToolStripButtonBackRoundColor_Click(sender As Object, e As EventArgs) Handles ToolStripButtonBackRoundColor.Click
        Dim ColorDialog As New ColorDialog
        ColorDialog.Color = ActiveDoc.Palette.Background
        If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ActiveDoc.Palette.Background = ColorDialog.Color
            ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Any entity modification marks the title as modified, except while the form is loading or a
    ''' file is opening.
    ''' </summary>
    Private Sub ActiveDoc_OnAfterModifyObject(sender As Object, propertyname As String) Handles ActiveDoc.OnAfterModifyObject
        If Not UnderOpen AndAlso Not underLoad Then
            SetText("*")
        End If
    End Sub

    ''' <summary>
    ''' Applies the checkbox to the image's visibility. With no image, a check is undone, and the
    ''' resulting re-entry into this handler exits through the same branch.
    ''' </summary>
    Private Sub CheckBoxHideImage_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHideImage.CheckedChanged
        If Not UnderOpen Then
            If Image Is Nothing Then
                If CheckBoxHideImage.Checked Then CheckBoxHideImage.Checked = False
                Exit Sub
            End If
            If CheckBoxHideImage.Checked Then
                Image.visibility = vdFigure.VisibilityEnum.Invisible
            Else
                Image.visibility = vdFigure.VisibilityEnum.Visible
            End If
            SetText("*")
            ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the image checkbox, applied to the chart; OpenFile also calls it directly to
    ''' sync the chart's visibility after loading.
    ''' </summary>
    Private Sub CheckBoxHideChart_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHideChart.CheckedChanged
        If Not UnderOpen Then
            If LogScale Is Nothing Then
                If CheckBoxHideChart.Checked Then CheckBoxHideChart.Checked = False
                Exit Sub
            End If
            If CheckBoxHideChart.Checked Then
                LogScale.visibility = vdFigure.VisibilityEnum.Invisible
            Else
                LogScale.visibility = vdFigure.VisibilityEnum.Visible
            End If
            SetText("*")
            ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Redraws during mouse movement only while the chart placement action runs, so its preview
    ''' follows the cursor.
    ''' </summary>
    Private Sub ActiveDoc_OnActionMouseMove(sender As Object, action As BaseAction) Handles ActiveDoc.OnActionMouseMove
        If TypeOf action Is ActionLogarithmicScale Then
            ActiveDoc.Redraw(False)
        End If
    End Sub

    ''' <summary>
    ''' The linear-scale flag and step values are written to the chart only when both step boxes
    ''' hold numbers; otherwise the checkbox changes without affecting the chart.
    ''' </summary>
    Private Sub CheckBoxNonLog_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxNonLog.CheckedChanged
        If Not UnderOpen AndAlso Not LogScale Is Nothing AndAlso TextBoxStepValueX.Text.Length > 0 AndAlso TextBoxStepValueY.Text.Length > 0 AndAlso IsNumeric(TextBoxStepValueX.Text) AndAlso IsNumeric(TextBoxStepValueY.Text) Then
            LogScale.NonLogScale = CheckBoxNonLog.Checked
            LogScale.NonLogScalesStepX = TextBoxStepValueX.Text
            LogScale.NonLogScalesStepY = TextBoxStepValueY.Text
            LogScale.Update()
            ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Writes the spinner value to the image's X scale, except when setImage or ButtonAddImage is
    ''' filling the spinner.
    ''' </summary>
    Private Sub NumericUpDownImageScaleX_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownImageScaleX.ValueChanged
        If Not UnderImageSet AndAlso Not Image Is Nothing Then
            Image.Xscale = NumericUpDownImageScaleX.Value
            Image.Update()
            ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Y counterpart of the X scale handler, with the same UnderImageSet guard.
    ''' </summary>
    Private Sub NumericUpDownImageScaleY_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownImageScaleY.ValueChanged
        If Not UnderImageSet AndAlso Not Image Is Nothing Then
            Image.Yscale = NumericUpDownImageScaleY.Value
            Image.Update()
            ActiveDoc.Redraw(True)
        End If
    End Sub
End Class
