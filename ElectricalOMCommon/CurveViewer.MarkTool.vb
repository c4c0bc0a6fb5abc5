Imports MiviTro.Geometry
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdFigures

Partial Public Class CurveViewer

#Region "Global settings"

#End Region

    'currently placing figure

    ' ===== Selectivity marks (user-drawn fault lines, text, figures) =====

#Region "MarksVariables"

#End Region

#Region "MarksMethods"


    Public Sub StartMarkTool(ByVal tool As EnumMarkTool)
        'Start placing a new mark of the given kind: the next canvas clicks
        'will create it

        If _marks_own Is Nothing Then Exit Sub
        ' Charts shown from a report accept no new marks.
        If FromReport Then Exit Sub

        'Select type = Selectivity Mode as automatic
        'So the user does not uncheck it

        If _PDViewer IsNot Nothing AndAlso _PDViewer.ToolStripComboBoxStudyType.SelectedIndex <> 0 Then
            _PDViewer.ToolStripComboBoxStudyType.SelectedIndex = 0
        End If

        'Un-Select Granding margin
        If _PDViewer IsNot Nothing AndAlso _PDViewer.ToolStripButtonGrandingMargin.Checked Then
            _PDViewer.ToolStripButtonGrandingMargin.Checked = False
        End If

        'When a fault line is created then show all lines, else show the figures

        If (tool = EnumMarkTool.FaultLine) AndAlso (Not _marks_lines_shown) Then

            ' Only the CheckOnClick items are show toggles, and checking them makes the fault
            ' lines visible. Other items of the menu are left alone.
            For Each sub_menu As ToolStripItem In _marks_lines_menu.DropDownItems
                If TypeOf (sub_menu) Is ToolStripMenuItem AndAlso CType(sub_menu, ToolStripMenuItem).CheckOnClick Then

                    CType(sub_menu, ToolStripMenuItem).Checked = True
                End If
            Next
        ElseIf (tool <> EnumMarkTool.FaultLine) AndAlso (Not _marks_figures_shown) Then

            _marks_show_figures.Checked = True
        End If

        ' Any selection and drag of an earlier mark is cleared, so the new tool starts from a
        ' clean state.
        _mark_tool = tool
        _mark_points.Clear()
        _mark_cursor = Nothing
        _mark_selected = Nothing
        _mark_drag = MarkPart.None
        ' The canvas takes the focus so that Esc and Enter reach the mark key handling while the
        ' tool runs.
        BaseControl.Focus()
        SetCursor(Cursors.Cross)
        ActiveDoc.Redraw(True)

    End Sub

    Private Sub EndMarkTool()
        'End the current mark creation tool and restores the cursor

        _mark_tool = EnumMarkTool.None
        _mark_points.Clear()
        _mark_cursor = Nothing
        SetCursor(Cursors.Default)
        ActiveDoc.Redraw(True)

    End Sub

    ''' <summary>
    ''' The checks run in this order: active tool, grips of the selected mark, setting labels,
    ''' marks, then the menus of empty canvas.
    ''' </summary>
    Private Function MarksMouseDown(ByVal e As MouseEventArgs) As Boolean
        'Handle a mouse button press for the marks: placing, selecting, moving
        ' or editing; returns True when the event was consumed

        If Not MarksEditable() Then Return False

        Dim pc As gPoint = ActiveDoc.CursorPos(e.Location)

        If _mark_tool <> EnumMarkTool.None Then

            'a mark tool is active: a left click places the next point
            BaseControl.Focus()

            If e.Button = MouseButtons.Right Then

                'right click = finish the mark (if enough points) or end the tool
                If _mark_tool = EnumMarkTool.Polyline AndAlso _mark_points.Count >= 2 Then
                    FinishMarkFigure()
                Else
                    EndMarkTool()
                End If
                Return True

            ElseIf e.Button = MouseButtons.Left Then

                'double click = finish the polyline
                If e.Clicks = 2 AndAlso _mark_tool = EnumMarkTool.Polyline Then
                    ' The first press of a double click already placed a point through the
                    ' single-click path, so this press adds nothing. With fewer than two points
                    ' the tool stays active.
                    If _mark_points.Count >= 2 Then FinishMarkFigure()
                    Return True
                End If

                PlaceMarkPoint(New gPoint(pc.x, pc.y))
                Return True

            End If

            Return False

        End If

        If e.Button <> MouseButtons.Left AndAlso e.Button <> MouseButtons.Right Then Return False

        'edit grip of the selected mark ?
        If e.Button = MouseButtons.Left AndAlso e.Clicks = 1 Then
            ' Grips of the selected mark are tested first, before setting labels and other marks,
            ' and only on a single left click.
            Dim grip As Integer = MarkGripAt(pc, MarkTolerance(e))
            If grip >= 0 Then
                BaseControl.Focus()
                _mark_drag = MarkPart.Grip
                _mark_grip = grip
                _mark_drag_last = New gPoint(pc.x, pc.y)
                _mark_moved = False
                Return True
            End If
        End If

        'a manual setting label has first priority
        If SettingLabelMouseDown(e, pc) Then Return True

        ' Item1 is the mark under the cursor (Nothing if none), and Item2 is the part of it that
        ' was hit.
        Dim hit = MarkAt(pc, MarkTolerance(e))
        If hit.Item1 Is Nothing Then
            If _mark_selected IsNot Nothing Then
                _mark_selected = Nothing
                ActiveDoc.Redraw(True)
            End If
            'right click on empty canvas: the setting label menu of the device
            'under the mouse, or the line label menu
            If e.Button = MouseButtons.Right AndAlso LabelMarks() IsNot Nothing Then
                Dim setting_circuit As CurveViewer.CurveInstance = DeviceUnderMouse(e, pc)
                If setting_circuit IsNot Nothing AndAlso SettingLabelKey(setting_circuit) IsNot Nothing Then
                    BaseControl.Focus()
                    'the protection device earth curve figure being clicked
                    Dim of_Ir As Boolean = (setting_circuit Is CurvePointDevice()) AndAlso _
                        ((_curve_point_figure Is setting_circuit.FigureEarthMax) OrElse (_curve_point_figure Is setting_circuit.FigureEarthMin))
                    ShowSettingLabelMenu(setting_circuit, e.Location, of_Ir)
                    Return True
                ElseIf LineLabelMenuAtMouse(e) Then
                    Return True
                End If
            End If
            Return False
        End If

        BaseControl.Focus()
        _mark_selected = hit.Item1

        If e.Button = MouseButtons.Right Then
            ActiveDoc.Redraw(True)
            ShowMarkMenu(e.Location)
        ElseIf e.Clicks = 2 Then
            _mark_drag = MarkPart.None
            ' EditMark passes _deltat_edit_part on to EditDeltaT, so it must be set before the
            ' call.
            _deltat_edit_part = hit.Item2
            EditMark(hit.Item1)
        Else
            _mark_drag = hit.Item2
            _mark_drag_last = New gPoint(pc.x, pc.y)
            _mark_moved = False
            If TypeOf (hit.Item1) Is SelectivityDeltaT Then
                DeltaTDragStart(CType(hit.Item1, SelectivityDeltaT), hit.Item2, pc)
            End If
            ActiveDoc.Redraw(True)
        End If
        Return True


    End Function

    Private Function MarksMouseMove(ByVal e As MouseEventArgs) As Boolean
        'Handle mouse cursor/hover/drag updates for the marks: cursor shape,
        'rubber band, grip dragging and hover of manual setting labels

        If Not MarksEditable() Then Return False

        Dim pc As gPoint = ActiveDoc.CursorPos(e.Location)

        If _mark_tool <> EnumMarkTool.None Then
            'a mark tool is active: draw a rubber band from the last point
            'to the cursor
            _label_hover = Nothing
            _mark_cursor = New gPoint(pc.x, pc.y)
            ' The cursor x is clamped to 0..WidthP, the same range used when the line is placed.
            If _mark_tool = EnumMarkTool.FaultLine Then
                'show the fault current at the cursor position
                Me.PDViewer.CoordinationLabel.Text = "If = " & FaultText(MarkCurrentAt(System.Math.Max(0, System.Math.Min(WidthP, pc.x))))
            ElseIf _mark_tool = EnumMarkTool.DeltaT Then
                DeltaTPlacing(pc)
            End If
            SetCursor(Cursors.Cross)
            ActiveDoc.Redraw(True)
            Return True
        End If

        'dragging the active part of a mark
        If _mark_drag <> MarkPart.None Then
            ' The drag ends here without MarksChanged, and False lets the event go on to the
            ' chart.
            If e.Button <> MouseButtons.Left Then
                'lost the mouse button while dragging: end the drag
                _mark_drag = MarkPart.None
                Return False
            End If
            Dim dx As Double = pc.x - _mark_drag_last.x
            Dim dy As Double = pc.y - _mark_drag_last.y
            ' A move with no change consumes the event but skips the redraw.
            If dx = 0 AndAlso dy = 0 Then Return True
            If _mark_drag = MarkPart.Line Then
                Dim fline As SelectivityFaultLine = CType(_mark_selected, SelectivityFaultLine)
                ' The line moves in chart x and is converted back to a current, clamped to
                ' 0..WidthP. For example, with MarkX(Fault) = 100, dx = 30 and WidthP = 120, x
                ' becomes 120.
                Dim x As Double = System.Math.Max(0, System.Math.Min(WidthP, MarkX(fline.Fault) + dx))
                fline.Fault = MarkCurrentAt(x)
                Me.PDViewer.CoordinationLabel.Text = "If = " & FaultText(fline.Fault)
                SetCursor(Cursors.SizeWE)
            ElseIf _mark_drag = MarkPart.Label Then
                Dim fline As SelectivityFaultLine = CType(_mark_selected, SelectivityFaultLine)
                ' The label is kept as an x offset from its line (LabelDx) and an absolute y
                ' (LabelY), so it follows the line when the line is dragged.
                fline.LabelDx += dx
                fline.LabelY += dy
                SetCursor(Cursors.SizeAll)
            ElseIf _mark_drag = MarkPart.Grip Then
                MoveMarkGrip(CType(_mark_selected, SelectivityFigure), _mark_grip, pc)
                SetCursor(Cursors.Cross)
            ElseIf _mark_drag = MarkPart.LabelBox OrElse _mark_drag = MarkPart.LabelTip Then
                DragSettingLabel(pc, dx, dy)
            ElseIf IsDeltaTPart(_mark_drag) Then
                DragDeltaT(pc, dx, dy)
            Else
                ' Any other part drags the whole figure: every point shifts by the same increment.
                Dim fig As SelectivityFigure = CType(_mark_selected, SelectivityFigure)
                For Each p As CurvePoint In fig.Points
                    p.x += dx
                    p.y += dy
                Next
                SetCursor(Cursors.SizeAll)
            End If
            ' _mark_drag_last is updated after every step, so dx and dy are always the increment
            ' since the last move and never the total since mouse down.
            _mark_drag_last = New gPoint(pc.x, pc.y)
            ' A press and release without movement leaves this False, so MarksMouseUp does not
            ' call MarksChanged.
            _mark_moved = True
            ActiveDoc.Redraw(True)
            Return True
        End If

        'no hover effect while a mouse button is pressed or a setting is
        'being placed
        If e.Button <> MouseButtons.None OrElse _ActiveSetting IsNot Nothing Then
            SetLabelHover(Nothing)
            SetDeltaTHover(Nothing, MarkPart.None)
            Return False
        End If

        If MarkGripAt(pc, MarkTolerance(e)) >= 0 Then
            'grips of the selected mark: no other effect
            SetLabelHover(Nothing)
            SetDeltaTHover(Nothing, MarkPart.None)
            SetCursor(Cursors.Cross)
            Return True
        End If

        'manual setting labels react on mouse over: hover effect while over
        'the tip, move cursor while over the label box
        If _labels_shown Then
            Dim label_hit = SettingLabelAt(pc, MarkTolerance(e))
            ' The hover effect applies only over the tip; over the label box only the move cursor
            ' is shown.
            SetLabelHover(If(label_hit.Item3 = MarkPart.LabelTip, label_hit.Item1, Nothing))
            If label_hit.Item1 IsNot Nothing Then
                SetDeltaTHover(Nothing, MarkPart.None)
                SetCursor(If(label_hit.Item3 = MarkPart.LabelTip, Cursors.Hand, Cursors.SizeAll))
                Return True
            End If
        End If

        'any other mark under the cursor: show the resize cursor
        Dim hit = MarkAt(pc, MarkTolerance(e))
        ' TryCast clears the ΔT hover whenever the mark under the cursor is not a ΔT mark.
        SetDeltaTHover(TryCast(hit.Item1, SelectivityDeltaT), hit.Item2)
        If hit.Item1 Is Nothing Then Return False
        If hit.Item2 = MarkPart.Line Then
            SetCursor(Cursors.SizeWE)
            Me.PDViewer.CoordinationLabel.Text = "If = " & FaultText(CType(hit.Item1, SelectivityFaultLine).Fault)
        ElseIf IsDeltaTArrow(hit.Item2) Then
            SetCursor(Cursors.Hand)
            Me.PDViewer.CoordinationLabel.Text = DeltaTText(CType(hit.Item1, SelectivityDeltaT))
        Else
            SetCursor(Cursors.SizeAll)
        End If
        Return True

    End Function

    ''' <summary>
    ''' The drag state is reset on every release, even when nothing moved.
    ''' </summary>
    Private Function MarksMouseUp(ByVal e As MouseEventArgs) As Boolean
        'Ends any mark drag; returns True when a mark was being dragged

        If _mark_drag = MarkPart.None Then Return False

        _mark_drag = MarkPart.None
        ' The change is reported once at mouse up, not on every move.
        If _mark_moved Then MarksChanged()
        _mark_moved = False
        ActiveDoc.Redraw(True)
        Return True


    End Function

    Private Function MarksKeyDown(ByVal e As KeyEventArgs) As Boolean
        'Esc to stop the current tool, Enter to finish a polyline

        If _marks_own Is Nothing Then Return False
        If FromReport Then Return False

        If e.KeyCode = Keys.Escape Then
            If _mark_tool <> EnumMarkTool.None Then
                EndMarkTool()
                Return True
            ElseIf _mark_selected IsNot Nothing Then
                _mark_selected = Nothing
                ActiveDoc.Redraw(True)
                Return True
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            If _mark_tool = EnumMarkTool.Polyline Then
                If _mark_points.Count >= 2 Then FinishMarkFigure() Else EndMarkTool()
                Return True
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            ' A setting label is only hidden, without confirmation. This branch must stay before
            ' the general one, because DeleteMark handles only fault lines, ΔT marks and figures.
            If TypeOf _mark_selected Is SelectivitySettingLabel AndAlso _mark_tool = EnumMarkTool.None Then
                'delete the selected manual setting label: just hide it
                CType(_mark_selected, SelectivitySettingLabel).Shown = False
                _mark_selected = Nothing
                MarksChanged()
                ActiveDoc.Redraw(True)
                Return True
            ElseIf _mark_selected IsNot Nothing AndAlso _mark_tool = EnumMarkTool.None Then
                DeleteMark(_mark_selected)
                Return True
            End If
        End If
        Return False
    End Function

    Private Sub PlaceMarkPoint(ByVal p As gPoint)
        'Add a point to the mark being created; fault line and text complete
        'with one point, rectangle / ellipse with two, a polyline on
        'right click / enter / double click

        Select Case _mark_tool
            Case EnumMarkTool.FaultLine
                Dim fl As New SelectivityFaultLine()
                ' One click creates the line: the click x, clamped to the chart width, gives the
                ' fault current, and the click y gives the label height.
                fl.Fault = MarkCurrentAt(System.Math.Max(0, System.Math.Min(WidthP, p.x)))
                fl.LabelY = p.y
                _marks_own.FaultLines.Add(fl)
                _mark_selected = fl
                EndMarkTool()
                MarksChanged()

            Case EnumMarkTool.Text
                'one text is one figure with one point
                Dim fig As New SelectivityFigure() With {.Kind = SelectivityFigure.EnumKind.Text, _
                     .Colour = _mark_colour.ToArgb()}
                fig.Points.Add(New CurvePoint(p.x, p.y))
                ' The tool is ended before the modal dialog opens. On cancel or blank text the new
                ' figure is never added.
                EndMarkTool()
                'the figure is added only when a text is entered
                If EditMarkText(fig) Then

                    _marks_own.Figures.Add(fig)
                    _mark_selected = fig
                    MarksChanged()
                End If

                ActiveDoc.Redraw(True)

            Case EnumMarkTool.DeltaT
                PlaceDeltaTPoint(p)

            Case Else
                _mark_points.Add(p)
                ' A rectangle or ellipse completes on its second point, while a polyline keeps
                ' collecting points until right click, Enter or double click.
                If _mark_tool <> EnumMarkTool.Polyline AndAlso _mark_points.Count >= 2 Then
                    FinishMarkFigure()
                End If
                ActiveDoc.Redraw(True)
        End Select

    End Sub

    Private Sub FinishMarkFigure()
        'Create the figure of the points placed with the corresponding tool
        'and select it; a figure without enough points is just dropped

        Dim pts As New List(Of gPoint)()
        For Each p As gPoint In _mark_points
            ' Points closer than 1e-6 to the previous kept point are dropped, so a double click
            ' that lands twice on one spot adds no zero-length segment. If fewer than two points
            ' remain, the figure is not created.
            If pts.Count = 0 OrElse pts.Last().Distance2D(p) > 0.000001 Then pts.Add(p)
        Next
        Dim kind As SelectivityFigure.EnumKind = MarkKind(_mark_tool)
        ' MarkKind must read _mark_tool before this call, because EndMarkTool resets the tool and
        ' clears _mark_points.
        EndMarkTool()

        If pts.Count >= 2 Then
            Dim fig As New SelectivityFigure() With {.Kind = kind, .Colour = _mark_colour.ToArgb()}
            For Each p As gPoint In pts
                fig.Points.Add(New CurvePoint(p.x, p.y))
            Next
            _marks_own.Figures.Add(fig)
            _mark_selected = fig
            MarksChanged()
            ActiveDoc.Redraw(True)
        End If

    End Sub

    Private Function MarkGlobalText() As String
        'The caption of the [global] checkbox and menu item: the level of the
        'marks and the actual translation

        Dim eng As Boolean = (lang = "_en")
        If ManualSelectivity Then
            Return If(eng, "Global (every item of the study)", "Σε όλα τα στοιχεία της μελέτης")
        Else
            Return If(eng, "Global (every circuit's study)", "Σε όλες τις μελέτες του έργου")
        End If

    End Function

    Private Sub ShowMarkMenu(ByVal at As Point)
        'The right click menu of a mark: fault lines, texts and ΔT marks have
        '[Edit...], any mark has the global toggle, the [Colour...] and
        '[Delete] items

        Dim eng As Boolean = (lang = "_en")
        Dim selected As Object = _mark_selected

        Dim menu As New ContextMenuStrip()
        If TypeOf (selected) Is SelectivityFigure AndAlso CType(selected, SelectivityFigure).Kind = SelectivityFigure.EnumKind.Text _
            OrElse TypeOf (selected) Is SelectivityFaultLine OrElse TypeOf (selected) Is SelectivityDeltaT Then
            'a fault line / text / ΔT mark has properties to be edited
            menu.Items.Add(If(eng, "Edit...", "Επεξεργασία..."), Nothing, _
                Sub() EditMark(selected))
        End If
        If TypeOf (selected) Is SelectivityFaultLine Then
            'show disconnection times of the fault line only
            Dim fline As SelectivityFaultLine = CType(selected, SelectivityFaultLine)
            Dim ifm As New ToolStripMenuItem(If(eng, "Show disconnection times", "Εμφάνιση χρόνων απόζευξης"))
            ifm.Checked = fline.ShowTimes
            AddHandler ifm.Click, _
                Sub()
                    fline.ShowTimes = Not fline.ShowTimes
                    MarksChanged()
                    ActiveDoc.Redraw(True)
                End Sub
            menu.Items.Add(ifm)
        End If
        If TypeOf (selected) Is SelectivityDeltaT Then
            'transparency of the ΔT mark
            Dim delta_t As SelectivityDeltaT = CType(selected, SelectivityDeltaT)
            menu.Items.Add(TransparencyMenu(If(eng, "Transparency", "Διαφάνεια"), _
                delta_t.Transparency, _
                Sub(v As Integer)
                    delta_t.Transparency = v
                    MarksChanged()
                    ActiveDoc.Redraw(True)
                End Sub))
        End If
        Dim is_global As Boolean = (MarkOwner(selected) Is _marks_global)
        Dim toggle As New ToolStripMenuItem(MarkGlobalText())
        toggle.Checked = is_global
        ' is_global is taken when the menu opens, so a click always moves the mark to the other
        ' file.
        AddHandler toggle.Click, Sub() SetMarkGlobal(selected, Not is_global)
        menu.Items.Add(toggle)
        menu.Items.Add(If(eng, "Colour...", "Χρώμα..."), Nothing, _
            Sub()
                ChooseMarkColour()
            End Sub)
        menu.Items.Add(New ToolStripSeparator())
        menu.Items.Add(If(eng, "Delete", "Διαγραφή"), Nothing, Sub() DeleteMark(selected))
        ' A new menu is built on every right click and is disposed when it closes.
        AddHandler menu.Closed, Sub() menu.Dispose()
        menu.Show(BaseControl, at)

    End Sub

    Private Sub SetMarkGlobal(ByVal item As Object, ByVal toGlobal As Boolean)
        'Move a mark between the own (local) and the global file

        Dim owner As SelectivityMarks = MarkOwner(item)
        Dim target As SelectivityMarks = If(toGlobal, _marks_global, _marks_own)
        ' This does nothing when the mark has no owner, when the target file is Nothing (for
        ' example, no global marks loaded), or when the mark is already there.
        If owner Is Nothing OrElse target Is Nothing OrElse owner Is target Then Exit Sub

        If TypeOf (item) Is SelectivityFaultLine Then
            owner.FaultLines.Remove(CType(item, SelectivityFaultLine))
            target.FaultLines.Add(CType(item, SelectivityFaultLine))
        ElseIf TypeOf (item) Is SelectivityDeltaT Then
            owner.DeltaTList().Remove(CType(item, SelectivityDeltaT))
            target.DeltaTList().Add(CType(item, SelectivityDeltaT))
        Else
            owner.Figures.Remove(CType(item, SelectivityFigure))
            target.Figures.Add(CType(item, SelectivityFigure))
        End If
        MarksChanged()
        ActiveDoc.Redraw(True)

    End Sub

    Private Sub DeleteMark(ByVal item As Object)
        'Delete a mark (after confirmation)

        Dim owner As SelectivityMarks = MarkOwner(item)
        If owner Is Nothing Then Exit Sub
        Dim eng As Boolean = (lang = "_en")
        Dim question As String
        If TypeOf (item) Is SelectivityFaultLine Then
            question = If(eng, "Delete the fault line (If = ", "Διαγραφή της γραμμής σφάλματος (If = ") & _
                FaultText(CType(item, SelectivityFaultLine).Fault) & ")?"
        ElseIf TypeOf (item) Is SelectivityDeltaT Then
            question = If(eng, "Delete the ΔT figure (", "Διαγραφή του σχήματος ΔT (") & _
                DeltaTText(CType(item, SelectivityDeltaT)) & ")?"
        ElseIf CType(item, SelectivityFigure).Kind = SelectivityFigure.EnumKind.Text Then
            question = If(eng, "Delete the selected text?", "Διαγραφή του επιλεγμένου κειμένου;")
        Else
            question = If(eng, "Delete the selected figure?", "Διαγραφή του επιλεγμένου σχήματος;")
        End If
        ' Button2 (No) is the default, so pressing Enter on the prompt does not delete.
        If MessageBox.Show(Me, question, If(eng, "Please confirm", "Επιβεβαίωση"), _
            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return

        If TypeOf (item) Is SelectivityFaultLine Then
            owner.FaultLines.Remove(CType(item, SelectivityFaultLine))
        ElseIf TypeOf (item) Is SelectivityDeltaT Then
            owner.DeltaTList().Remove(CType(item, SelectivityDeltaT))
        Else
            owner.Figures.Remove(CType(item, SelectivityFigure))
        End If
        ' This drops the selection if the deleted mark was selected, so it is not drawn or dragged
        ' again.
        If _mark_selected Is item Then _mark_selected = Nothing
        MarksChanged()
        ActiveDoc.Redraw(True)

    End Sub

    Private Sub ChooseMarkColour()
        'A fault line keeps its own colour, the other marks take the chosen
        'colour as the current mark colour

        Dim fline As SelectivityFaultLine = TryCast(_mark_selected, SelectivityFaultLine)
        Using colour_dlg As New ColorDialog()
            ' A fault line starts from its own effective colour, and any other mark from the
            ' current mark colour.
            colour_dlg.Color = If(fline IsNot Nothing, FaultLineColourOf(fline), _mark_colour)
            colour_dlg.FullOpen = True
            If colour_dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If fline IsNot Nothing Then
                fline.Colour = colour_dlg.Color.ToArgb()
                MarksChanged()
                ActiveDoc.Redraw(True)
                Exit Sub
            End If
            ' The chosen colour also becomes the colour of marks created afterwards. A fault line
            ' choice leaves _mark_colour unchanged.
            _mark_colour = colour_dlg.Color
        End Using
        If TypeOf (_mark_selected) Is SelectivityFigure Then
            CType(_mark_selected, SelectivityFigure).Colour = _mark_colour.ToArgb()
            MarksChanged()
            ActiveDoc.Redraw(True)
        ElseIf TypeOf (_mark_selected) Is SelectivityDeltaT Then
            CType(_mark_selected, SelectivityDeltaT).Colour = _mark_colour.ToArgb()
            MarksChanged()
            ActiveDoc.Redraw(True)
        End If

    End Sub

    Private Sub EditMark(ByVal item As Object)
        'Edit the properties of a mark (double click)

        If TypeOf (item) Is SelectivityFaultLine Then
            EditFaultLine(CType(item, SelectivityFaultLine))
        ElseIf TypeOf (item) Is SelectivityDeltaT Then
            EditDeltaT(CType(item, SelectivityDeltaT), _deltat_edit_part)
        ElseIf TypeOf (item) Is SelectivityFigure AndAlso CType(item, SelectivityFigure).Kind = SelectivityFigure.EnumKind.Text Then
            If EditMarkText(CType(item, SelectivityFigure)) Then MarksChanged()
        End If
        ActiveDoc.Redraw(True)

    End Sub

    Private Sub EditFaultLine(ByVal l As SelectivityFaultLine)
        'Edit the fault line: the data gather at SelectivityFaultLineForm

        Dim isGlobal As Boolean = (MarkOwner(l) Is _marks_global)
        Using dlg As New SelectivityFaultLineForm((lang = "_en"), MarkGlobalText())

            dlg.Title.Text = If(l.Title, "")
            ' CRLF is first reduced to LF and then every LF is expanded, so mixed line breaks all
            ' become CRLF without doubling the CR. For example, "a" CRLF "b" LF "c" gives "a" CRLF
            ' "b" CRLF "c".
            dlg.Footer.Text = If(l.Footer, "").Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            dlg.Colour = FaultLineColourOf(l)
            ' Fault is in amperes and the dialog in kA with 3 decimals. For example, 12345 A shows
            ' as 12.345. The value is clamped to the control's range because a NumericUpDown
            ' rejects values outside Minimum..Maximum.
            dlg.FaultKA.Value = CDec(Math.Max(CDbl(dlg.FaultKA.Minimum), _
                Math.Min(CDbl(dlg.FaultKA.Maximum), Math.Round(l.Fault / 1000, 3))))
            dlg.ShowTimes.Checked = l.ShowTimes
            dlg.ShowMin.Checked = l.ShowMin
            dlg.ShowMax.Checked = l.ShowMax
            dlg.ShowDiff.Checked = l.ShowDiff
            ' MinInterval is clamped to 0..Maximum for the same reason.
            dlg.MinInterval.Value = CDec(Math.Max(0, Math.Min(CDbl(dlg.MinInterval.Maximum), Math.Round(l.MinInterval, 3))))
            dlg.IsGlobal.Checked = isGlobal
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            l.Title = dlg.Title.Text.Trim()
            l.Footer = dlg.Footer.Text.TrimEnd()
            ' The colour is written only when it differs from FaultLineColourOf(l), so an
            ' untouched colour leaves l.Colour as it was.
            If dlg.Colour <> FaultLineColourOf(l) Then l.Colour = dlg.Colour.ToArgb()
            ' This converts kA back to amperes, for example 12.345 gives 12345.
            l.Fault = CDbl(dlg.FaultKA.Value) * 1000
            l.ShowTimes = dlg.ShowTimes.Checked
            l.ShowMin = dlg.ShowMin.Checked
            l.ShowMax = dlg.ShowMax.Checked
            l.ShowDiff = dlg.ShowDiff.Checked
            l.MinInterval = CDbl(dlg.MinInterval.Value)
            ' The file move comes last, after all properties are set. SetMarkGlobal reports its
            ' own change.
            If dlg.IsGlobal.Checked <> isGlobal Then SetMarkGlobal(l, dlg.IsGlobal.Checked)
        End Using
        ' This is reached only after OK, because Cancel leaves the sub inside the Using block.
        MarksChanged()

    End Sub

    Private Function EditMarkText(ByVal t As SelectivityFigure) As Boolean
        'Edit a text mark: the data gather at SelectivityTextForm

        Using dlg As New SelectivityTextForm((lang = "_en"))
            dlg.Words.Text = If(t.Text, "")
            ' A text without a height (0 or less) starts at DeltaTHead, 1.5, clamped to the
            ' control's range.
            dlg.TextHeight.Value = CDec(Math.Max(CDbl(dlg.TextHeight.Minimum), _
                Math.Min(CDbl(dlg.TextHeight.Maximum), If(t.TextHeight > 0, t.TextHeight, DeltaTHead))))
            dlg.TextColour = Color.FromArgb(t.Colour)
            dlg.Border.Checked = t.Border
            dlg.BorderColour = BorderColourOf(t)
            'no own border colour -> the border follows the text colour
            dlg.BorderFollowsText = (t.BorderColour = 0)
            dlg.TextFromBorder.Checked = t.TextFromBorder
            dlg.WhiteBackground.Checked = t.WhiteBackground

            ' With blank text nothing is changed and False is returned, so a new text is discarded
            ' and an edited one keeps its old words.
            If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg.Words.Text.Trim().Length = 0 Then Return False
            t.Text = dlg.Words.Text
            t.TextHeight = CDbl(dlg.TextHeight.Value)
            t.Colour = dlg.TextColour.ToArgb()
            t.Border = dlg.Border.Checked
            ' The border colour is stored only when one was chosen, so a BorderColour of 0 keeps
            ' following the text colour.
            If dlg.BorderColourChosen Then t.BorderColour = dlg.BorderColour.ToArgb()
            t.TextFromBorder = dlg.TextFromBorder.Checked
            t.WhiteBackground = dlg.WhiteBackground.Checked
        End Using
        Return True

    End Function

#End Region

End Class
