' Lists the protective devices that would operate for a fault, computes each device's minimum and
' maximum operating time, and orders them into an operating sequence that can be animated on the
' schematic. In element mode it walks from el up through its parents; otherwise it uses the
' SelectivityDevices list. refreshStudy rebuilds the grid, then rewrites margins, sequence
' numbers, table marks, notes, colours and the slider in that order, because each step reads cells
' the previous one wrote. The player groups rows into steps and drives the overlay through
' el.___main from a 200 ms timer; every grid rebuild stops it first, because the steps hold row
' references.
Partial Public Class DevicesSequence
    Inherits Form
    ''' <summary>
    ''' When skipNumbers is True, refreshStudyElement leaves the "(n) " prefix off the circuit
    ''' names. FromSchematic is one of the conditions the player needs before it appears.
    ''' </summary>
    Public FromSchematic, skipNumbers As Boolean
    ''' <summary>
    ''' True only while the Select button sets TreeView.SelectedNode, and reset in a Finally block.
    ''' Code that runs during that selection can read it.
    ''' </summary>
    Public SelectingNode As Boolean

    ''' <summary>
    ''' Every timing in the player is counted in ticks of this interval, so 5 ticks make 1000 ms.
    ''' </summary>
    Private WithEvents _seq_timer As New Timer With {.Interval = 200}
    ''' <summary>
    ''' One inner list per sequence number, in ascending number order. _seq_numbers runs in parallel
    ''' and holds the number at the same index.
    ''' </summary>
    Private _seq_steps As List(Of List(Of DataGridViewRow))
    Private _seq_numbers As List(Of Integer)
    ''' <summary>
    ''' _seq_step is the index of the last marked step, or -1 before the first one. _seq_ticks
    ''' counts ticks since the current step began. _seq_blink_ticks is how many of those ticks are
    ''' spent blinking.
    ''' </summary>
    Private _seq_step, _seq_ticks, _seq_blink_ticks As Integer
    ''' <summary>
    ''' _seq_shown tracks whether an overlay is active on the schematic. _refreshing stops
    ''' SelectionChanged from plotting while refreshStudy rebuilds the rows.
    ''' </summary>
    Private _seq_shown, _refreshing As Boolean

    Public el As element
    ''' <summary>
    ''' Passed to every curve build. On load it also renames the "Pickup" headers and note text to
    ''' "Operation".
    ''' </summary>
    Public UseBreakingTime As Boolean = True
    Public AllowSelect As Boolean
    ''' <summary>
    ''' Used only when el is Nothing. The first item supplies the base voltage, the description and
    ''' the margin value shown in TextBoxGM.
    ''' </summary>
    Public SelectivityDevices As List(Of SelectivityItemDevice)
    ''' <summary>
    ''' The fault is in amperes, because the kA text is multiplied by 1000. The Select button raises
    ''' it with -1, and the Apply buttons raise it with a Nothing item.
    ''' </summary>
    Public Event OnSelectItem(item As SelectivityItemDevice, fault As Double)

    ''' <summary>
    ''' Maps a grid row index to a user-defined fault in amperes. It is built lazily when the
    ''' user-defined level is first shown, and reset to Nothing by _setup_study so stored values are
    ''' read again.
    ''' </summary>
    Private dic_faults As Dictionary(Of Integer, Double)
    ''' <summary>
    ''' A minimum time at or above this value means the device does not trip. Such rows show "∞" and
    ''' are left out of margins and sequence steps.
    ''' </summary>
    Private Const _no_trip_time As Double = 10000
    ''' <summary>
    ''' The label text as designed, captured once so the legend lines are not appended again on
    ''' every refresh.
    ''' </summary>
    Private _note_base As String

    ''' <summary>
    ''' Shared, so the transparency, compact and auto-zoom choices carry over to the next instance
    ''' of the form in the same process.
    ''' </summary>
    Private Shared _seq_transparency_index As Integer = 0
    Private Shared _seq_compact As Boolean = False
    Private Shared _seq_auto_zoom As Boolean = True
    ''' <summary>
    ''' Client height before compacting, restored when the grid is expanded again.
    ''' </summary>
    Private _seq_full_height As Integer

    ''' <summary>
    ''' Any exception while reading these properties counts as "cannot play" rather than reaching
    ''' the caller.
    ''' </summary>
    Private Function _seq_can_play() As Boolean
        Try
            Return FromSchematic AndAlso el IsNot Nothing AndAlso
                   el.TreeView IsNot Nothing AndAlso el.___main IsNot Nothing
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Without a schematic the player panel is hidden and the form shrinks by its height, so no
    ''' empty band is left. Otherwise the shared choices from an earlier instance are restored.
    ''' </summary>
    Private Sub _seq_init_controls()
        If Not _seq_can_play() Then
            PanelPlayer.Visible = False
            Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height - PanelPlayer.Height)
        Else
            ' The stored index is clamped to the item range. Setting it raises
            ' SelectedIndexChanged, which also applies the opacity.
            ComboTransparency.SelectedIndex =
                Math.Max(0, Math.Min(_seq_transparency_index, ComboTransparency.Items.Count - 1))
            CheckAutoZoom.Checked = _seq_auto_zoom
            If _seq_compact Then _seq_set_compact(True)
        End If
    End Sub
    Private Sub CheckAutoZoom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAutoZoom.CheckedChanged
        _seq_auto_zoom = CheckAutoZoom.Checked
    End Sub
    ''' <summary>
    ''' Ignores Nothing and the element already shown. The overlay of the previous element is
    ''' cleared before el changes, so SequenceOverlayStop still runs against the old element's view.
    ''' The fault level choice is kept, with -1 mapped to 0.
    ''' </summary>
    Public Sub SetElement(newEl As element)
        'Window is shared between elements: stop/clear the overlay from the previously open element before switching
        If newEl Is Nothing OrElse newEl Is el Then Exit Sub
        _seq_stop(True)
        el = newEl
        _setup_study(Math.Max(0, ComboBox1.SelectedIndex))
    End Sub
    Private Sub ComboTransparency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboTransparency.SelectedIndexChanged
        If ComboTransparency.SelectedIndex >= 0 Then
            _seq_transparency_index = ComboTransparency.SelectedIndex
            ' Each index removes a quarter of the opacity: 0 gives 1.0, 1 gives 0.75, 2 gives 0.5
            ' and 3 gives 0.25.
            Me.Opacity = 1.0 - 0.25 * ComboTransparency.SelectedIndex
        End If
    End Sub

    Private Sub ButtonCompact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCompact.Click
        ' Acts as a toggle: compacts while the grid is visible and expands when it is hidden.
        _seq_set_compact(PanelGrid.Visible)
    End Sub
    Private Sub _seq_set_compact(compact As Boolean)
        ' The compact height is exactly the player panel plus the main panel, so only the controls
        ' stay visible.
        Dim shrink As Integer = PanelPlayer.Height + PanelMain.Height
        If compact Then
            ' The full height is saved only while the grid is visible. A second compact call
            ' therefore cannot overwrite it with the compact height.
            If PanelGrid.Visible Then _seq_full_height = Me.ClientSize.Height
            PanelGrid.Visible = False
            Me.ClientSize = New Size(Me.ClientSize.Width, shrink)
            ButtonCompact.Text = ChrW(&H25BC) & " Expand"
        Else
            ' A saved height that is not at least 50 px above the compact height, such as 0 when
            ' the form started compact, is replaced. For example, 40 + 100 = 140 becomes 500.
            If _seq_full_height <= shrink + 50 Then _seq_full_height = shrink + 360
            Me.ClientSize = New Size(Me.ClientSize.Width, _seq_full_height)
            PanelGrid.Visible = True
            ButtonCompact.Text = ChrW(&H25B2) & " Compact"
        End If
        ' Stored in the shared field, so _seq_init_controls of the next instance opens compact as
        ' well.
        _seq_compact = compact
    End Sub
    'A grid row is one element, one device position or one whole incomer group.
    '0 = simple row (or element summary), 1 = incomer group, 2 = HV of supply, 3 = LV of supply
    Private Shared Function _seq_row_kind(r As DataGridViewRow) As Integer
        ' Cell 2 holds the protection description. Its "HV:" or "Incomer:" prefix is the only
        ' marker of the row kind, and If() turns an empty cell into "".
        Dim circuit As String = If(r.Cells(2).Value, "").ToString
        If TypeOf r.Cells(0).Value Is supply Then
            Return If(circuit.StartsWith("HV:"), 2, 3)
        ElseIf circuit.StartsWith("Incomer:") Then
            Return 1
        Else
            Return 0
        End If
    End Function
    'Groups the grid rows by their sequence number (the sequence shows the real faults,
    'so all the positions of a group open at the same time)
    Private Sub _seq_build_steps()
        ' SortedDictionary keeps the steps in ascending sequence number, whatever order the rows
        ' are in.
        Dim byNumber As New SortedDictionary(Of Integer, List(Of DataGridViewRow))
        For Each r As DataGridViewRow In DataGridView1.Rows
            If r.Cells(0).Value Is Nothing Then Continue For
            Dim n As Integer
            ' Only the first space-separated token is parsed, so "3 (T)" gives 3. "∞" does not
            ' parse, and numbers of 0 or below are dropped, so rows that do not trip never form a
            ' step.
            If Integer.TryParse((If(r.Cells(ColumnSeq.Index).Value, "").ToString.Split(" "c))(0), n) AndAlso n > 0 Then
                If Not byNumber.ContainsKey(n) Then byNumber.Add(n, New List(Of DataGridViewRow))
                byNumber(n).Add(r)
            End If
        Next
        ' Both lists come from the same sorted dictionary, so step i always has number
        ' _seq_numbers(i).
        _seq_steps = New List(Of List(Of DataGridViewRow))(byNumber.Values)
        _seq_numbers = New List(Of Integer)(byNumber.Keys)
    End Sub
    Private Sub _seq_fill_slider()
        ' Without a schematic the steps are not built, and _seq_steps keeps whatever it held
        ' before.
        If Not _seq_can_play() Then Exit Sub
        _seq_build_steps()
        SliderSteps.SetNumbers(_seq_numbers)
    End Sub
    Private Function _seq_delay_ms() As Integer
        Dim s As Double
        ' The text is read as seconds. Text that fails to parse, or 0 or less, falls back to 1.5
        ' s, and values are capped at 60 s. For example, "2.5" gives 2500 ms.
        If Not Double.TryParse(TextBoxDelay.Text, s) OrElse s <= 0 Then s = 1.5
        Return CInt(Math.Min(s, 60.0) * 1000)
    End Function
    'Re-renders the overlay keeping the current position (used when a value changes)
    Public Sub RefreshForChange()
        ' The state is captured first, because _setup_study refills the combo. Its
        ' SelectedIndexChanged runs refreshStudy, which stops the overlay and resets the slider to
        ' 0.
        Dim wasShown As Boolean = _seq_shown
        Dim wasPlaying As Boolean = _seq_timer.Enabled
        Dim last As Integer = SliderSteps.Value

        _setup_study(Math.Max(0, ComboBox1.SelectedIndex))

        ' Nothing is redrawn if no overlay was showing before or if the rebuilt grid has no steps.
        If Not wasShown OrElse _seq_steps Is Nothing OrElse _seq_steps.Count = 0 Then Exit Sub
        Try
            ' The rebuilt grid can have fewer steps than before. For example, a slider at 5 with
            ' only 3 steps left restores 3.
            last = Math.Min(last, _seq_steps.Count)
            ' The overlay starts without drawing. All earlier steps are marked without redraw, and
            ' a single redraw follows, so there is no flicker per step.
            If Not _seq_start_overlay(False, False) Then Exit Sub
            For i As Integer = 0 To last - 1
                _seq_mark_step(i, False, False)
            Next
            SliderSteps.Value = last
            el.___main.SequenceOverlayRedraw()
            ' Leaves the position as if step last-1 had just been played, so the next tick
            ' continues with step last.
            _seq_step = last - 1

            ' Playback resumes only when there is a step left. Blink ticks of 0 mean it simply
            ' waits the delay before the next step.
            If wasPlaying AndAlso last < _seq_steps.Count Then
                _seq_ticks = 0
                _seq_blink_ticks = 0
                ButtonPlay.Enabled = False
                _seq_timer.Start()
            End If
        Catch
            _seq_stop(True)
        End Try
    End Sub
    'Marks the circuit of one step on the overlay and, when redrawing, focuses the view on it
    Private Sub _seq_mark_step(stepIndex As Integer, bringIntoView As Boolean, redraw As Boolean)
        ' Every row of the step is marked with its own kind but with the step's shared number, so
        ' devices in one group show the same label.
        For Each row As DataGridViewRow In _seq_steps(stepIndex)
            el.___main.SequenceOverlayMark(row.Cells(0).Value, _seq_row_kind(row), _seq_numbers(stepIndex), False, False)
        Next
        If redraw Then
            ' Focus, and therefore the redraw, happens only when the caller asks for it. Batch
            ' marking can then finish with one redraw.
            el.___main.SequenceOverlayFocus(_seq_numbers(stepIndex), bringIntoView, CheckAutoZoom.Checked)
        End If
    End Sub
    'Selects the circuit cell of the first row of a step
    Private Sub _seq_select_row(stepIndex As Integer)
        Dim r = _seq_steps(stepIndex)(0)
        ' The row may already have been removed from the grid by a rebuild. Index -1 or another
        ' owner means it is no longer a row of DataGridView1.
        If r.Index >= 0 AndAlso r.DataGridView Is DataGridView1 Then
            ' Cell 1 is the circuit name column. Cell 0 holds the row's object.
            DataGridView1.CurrentCell = r.Cells(1)
        End If
    End Sub
    Private Sub ButtonPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPlay.Click
        Try
            ' The slider value is the count of marked steps. A value from 1 to Count-1 with the
            ' overlay shown resumes there. A value of 0 or Count, the finished state, starts again
            ' from the beginning.
            If _seq_shown AndAlso _seq_steps IsNot Nothing AndAlso
               SliderSteps.Value > 0 AndAlso SliderSteps.Value < _seq_steps.Count Then
                'Continue from the step selected on the slider
                _seq_step = SliderSteps.Value - 1
                ' No blinking on resume, so the first action is the next step after the delay.
                _seq_blink_ticks = 0
            Else
                ' A fresh start clears any old overlay and rebuilds the steps from the current
                ' grid. An empty sequence leaves the form idle.
                _seq_stop(True)
                _seq_build_steps()
                If _seq_steps.Count = 0 Then Exit Sub
                SliderSteps.SetNumbers(_seq_numbers)
                If Not _seq_start_overlay(True, True) Then Exit Sub
                ' A step index of -1 with 2 blink ticks makes the first two ticks blink the fault
                ' location (SequenceOverlayBolt) before step 0 is marked.
                _seq_step = -1
                _seq_blink_ticks = 2
            End If
            _seq_ticks = 0
            ButtonPlay.Enabled = False
            _seq_timer.Start()
        Catch
            _seq_stop(True)
        End Try
    End Sub
    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        _seq_stop(True)
    End Sub
    ''' <summary>
    ''' Blink ticks come first, and the step delay is counted from the start of the step, including
    ''' them. With the default 1.5 s, the next step comes at tick 8 (1600 ms).
    ''' </summary>
    Private Sub _seq_timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _seq_timer.Tick
        _seq_ticks += 1
        Try
            If _seq_ticks <= _seq_blink_ticks Then
                'Blink the element (before the first step) or the current step
                Dim [on] As Boolean = (_seq_ticks Mod 2) = 0
                If _seq_step < 0 Then
                    el.___main.SequenceOverlayBolt([on])
                Else
                    el.___main.SequenceOverlayBlinkMarks(_seq_numbers(_seq_step), [on])
                End If
            ElseIf _seq_ticks * _seq_timer.Interval >= _seq_delay_ms() Then
                ' At the last step the timer stops but the overlay stays. SliderSteps.Value then
                ' equals the step count, so the next Play restarts.
                If _seq_step + 1 >= _seq_steps.Count Then
                    _seq_timer.Stop()
                    ButtonPlay.Enabled = True
                Else
                    _seq_step += 1
                    ' Steps are marked cumulatively, so earlier steps stay visible. Only the new
                    ' step is focused, and the grid selection follows it.
                    _seq_mark_step(_seq_step, True, True)
                    SliderSteps.Value = _seq_step + 1
                    _seq_select_row(_seq_step)
                    _seq_ticks = 0
                    _seq_blink_ticks = 6
                End If
            End If
        Catch
            _seq_stop(True)
        End Try
    End Sub
    'The slider was dragged: jumps to that step (the previous ones stay marked)
    Private Sub SliderSteps_StepPicked(stepIndex As Integer) Handles SliderSteps.StepPicked
        Try
            _seq_timer.Stop()
            ButtonPlay.Enabled = True
            If _seq_steps Is Nothing OrElse stepIndex < 1 OrElse stepIndex > _seq_steps.Count Then Exit Sub
            If Not _seq_shown Then
                If Not _seq_start_overlay(False, False) Then Exit Sub
            End If
            ' All marks are cleared and redrawn up to the picked step, so dragging backwards
            ' removes later steps. Only the last step is focused and redrawn.
            el.___main.SequenceOverlayClearMarks()
            For i As Integer = 0 To stepIndex - 1
                _seq_mark_step(i, i = stepIndex - 1, i = stepIndex - 1)
            Next
            ' Leaves the position as after playing step stepIndex-1, so Play resumes from the next
            ' step.
            _seq_step = stepIndex - 1
            _seq_select_row(_seq_step)
        Catch
            _seq_stop(True)
        End Try
    End Sub
    'Starts the overlay on the schematic with every circuit of the steps; the fault is at the start
    'or the end of the element as the chosen fault level says
    Private Function _seq_start_overlay(draw As Boolean, fit As Boolean) As Boolean
        If Not _seq_can_play() OrElse _seq_steps Is Nothing Then Return False
        Dim nodes As New List(Of Object)
        Dim kinds As New List(Of Integer)
        ' Nodes and kinds are flattened into two parallel lists in step order, so the overlay
        ' knows every circuit of the sequence before any step is marked.
        For Each s As List(Of DataGridViewRow) In _seq_steps
            For Each row As DataGridViewRow In s
                nodes.Add(row.Cells(0).Value)
                kinds.Add(_seq_row_kind(row))
            Next
        Next
        ' Indexes 1 and 2 are the two "End point" fault levels. Index 0 and the user-defined level
        ' place the fault at the start.
        Dim atEnd As Boolean = ComboBox1.SelectedIndex = 1 OrElse ComboBox1.SelectedIndex = 2
        ' _seq_shown takes the result of the start, so a refused start leaves the form as if no
        ' overlay existed, and Stop stays disabled.
        _seq_shown = el.___main.SequenceOverlayStart(el, atEnd, CheckAutoZoom.Checked, nodes, kinds, draw, fit)
        ButtonStop.Enabled = _seq_shown
        Return _seq_shown
    End Function
    'Stops the playing timer, and when <clear> also removes the overlay and resets the slider
    Private Sub _seq_stop(clear As Boolean)
        _seq_timer.Stop()
        ' _seq_shown is cleared before calling SequenceOverlayStop, so an exception there, which
        ' is swallowed, still leaves the form in the stopped state.
        If clear AndAlso _seq_shown Then
            _seq_shown = False
            Try
                el.___main.SequenceOverlayStop()
            Catch ex As Exception
            End Try
        End If
        ' The slider returns to 0 only on a full clear. A plain stop keeps the position for the
        ' next Play.
        If clear Then SliderSteps.Value = 0
        ButtonPlay.Enabled = True
        ButtonStop.Enabled = _seq_shown
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' DialogResult is set before Close so that ShowDialog returns it to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DisconnectionSequence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If UseBreakingTime Then
            ' With operation times in use, the "Pickup" wording in the headers and note is
            ' replaced before _note_base captures the note text.
            ColumnMax.HeaderText = ColumnMax.HeaderText.Replace("Pickup", "Operation")
            ColumnMin.HeaderText = ColumnMin.HeaderText.Replace("Pickup", "Operation")
            LabelNote.Text = LabelNote.Text.Replace("Pickup", "Operation")
        End If
        If AllowSelect Then
            ColumnSelect.Visible = True
        End If
        ' The player controls are prepared first. _setup_study(0) then selects a fault level,
        ' which runs the first refreshStudy and fills the slider.
        _seq_init_controls()
        _setup_study(0)
    End Sub

    Private Sub _setup_study(faultIndex As Integer)
        ' Clearing the items sets SelectedIndex to -1, so the later assignment always raises
        ' SelectedIndexChanged and rebuilds the grid.
        ComboBox1.Items.Clear()
        ' Forces the user-defined faults to be read again from the grid and the stored device
        ' values at the next user-defined refresh.
        dic_faults = Nothing
        Dim baseVolts As Double
        If el IsNot Nothing Then
            ' In element mode there are three computed levels, at indexes 0 to 2, and the
            ' user-defined item is index 3. In selectivity mode the user-defined item is the only
            ' one, at index 0.
            ComboBox1.Items.Add("Start point max phase fault of " & el.Description)
            ComboBox1.Items.Add("End point min phase fault of " & el.Description)
            ComboBox1.Items.Add("End point earth fault of " & el.Description)
            ' Type 1 elements that are not IsPhPh use phase volts, and others use three-phase
            ' volts. The volts are rounded before dividing, so 230.4 V becomes 0.23 kV.
            baseVolts = If(el.type = 1 AndAlso Not el.IsPhPh(), Math.Round(el.VoltsPhase), Math.Round(el.VoltsThreePhase)) / 1000
            If el.GM IsNot Nothing Then
                ' Setting the text raises TextBoxGM_TextChanged, which writes the value back to
                ' the same MinT and recolours the grid.
                TextBoxGM.Text = CStr(el.GM.MinT)
            Else
                TextBoxGM.Text = ""
            End If
            TextBoxCircuit.Text = el.GetDescriptionWithParent(False)
        ElseIf SelectivityDevices IsNot Nothing Then
            ' The first selectivity device sets the base voltage for the whole table.
            baseVolts = SelectivityDevices(0).RunningVolts / 1000
            If SelectivityDevices(0).GM IsNot Nothing Then
                TextBoxGM.Text = CStr(SelectivityDevices(0).GM.MinT)
            End If
            TextBoxCircuit.Text = SelectivityDevices(0).Description
            LabelCircuit.Text = "Device: "
        End If
        LabelVoltage.Text = "Base Voltage: " & CStr(baseVolts) & "kV"
        ColumnsIsc.HeaderText = "Isc@" & CStr(baseVolts) & "kV" & vbCrLf & "(kA)"
        ComboBox1.Items.Add("User defined fault level")
        ' The requested index is clamped to the new items. In selectivity mode every request
        ' becomes 0.
        faultIndex = Math.Max(0, Math.Min(faultIndex, ComboBox1.Items.Count - 1))
        ' When the user-defined level is requested, the grid is first built at index 0. The lazy
        ' dic_faults build then reads the computed faults in column 4 as defaults before the
        ' user-defined index is applied.
        If faultIndex = ComboBox1.Items.Count - 1 AndAlso faultIndex > 0 Then
            ComboBox1.SelectedIndex = 0
        End If
        ComboBox1.SelectedIndex = faultIndex
    End Sub

    Private Sub DisconnectionSequence_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        _seq_stop(True)
        _seq_timer.Dispose()
        el = Nothing
        SelectivityDevices = Nothing
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex >= 0 Then
            refreshStudy()
            ' The user-defined panel is shown, and the fault box is editable, only while the last
            ' item (the user-defined level) is selected.
            PanelUserDefined.Visible = ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
            TextBoxFault.ReadOnly = Not (ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1)
        End If
    End Sub

    Public Sub refreshStudyElement()
        Dim node As ElectricalOMCommon.Tree.TreeNode
        Dim fault, firstMax As Double
        ' Built only once per _setup_study, from the rows still in the grid from the previous
        ' level. Keys are row indexes, which match because the walk below adds rows in the same
        ' order.
        If ComboBox1.SelectedIndex = 3 AndAlso dic_faults Is Nothing Then
            dic_faults = New Dictionary(Of Integer, Double)
            For Each r As DataGridViewRow In DataGridView1.Rows
                Dim rowFault As Double = 0
                ' Column 4 is in kA, so the value is stored in amperes. A cell that fails to parse
                ' stays 0.
                Double.TryParse(r.Cells(4).Value, rowFault)
                dic_faults.Add(r.Index, rowFault * 1000)
                Dim rowNode As ElectricalOMCommon.Tree.TreeNode = CType(r.Cells(0).Value, ElectricalOMCommon.Tree.TreeNode)
                ' A stored fault on the device, when greater than 0, overrides the grid value.
                ' Supplies keep separate values for the "HV:" row and the other row, and boards
                ' keep a separate value for the "Incomer:" row.
                If rowNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                    Dim rowSupply As supply = CType(rowNode, supply)
                    If r.Cells(2).Value.ToString.StartsWith("HV:") Then
                        If rowSupply.OpSeqFaultHV > 0 Then
                            dic_faults(r.Index) = rowSupply.OpSeqFaultHV
                        End If
                    ElseIf rowSupply.OpSeqFault > 0 Then
                        dic_faults(r.Index) = rowSupply.OpSeqFault
                    End If
                Else
                    Dim rowElement As element = CType(rowNode, element)
                    If r.Cells(2).Value.ToString.StartsWith("Incomer:") Then
                        Dim rowDb As db = CType(rowNode, db)
                        If rowDb.OpSeqFaultIncomer > 0 Then
                            dic_faults(r.Index) = rowDb.OpSeqFaultIncomer
                        End If
                    ElseIf rowElement.OpSeqFault > 0 Then
                        dic_faults(r.Index) = rowElement.OpSeqFault
                    End If
                End If
            Next
        End If

        ' Rows are rebuilt from el upwards, so row 0 is the device nearest the fault and later
        ' rows are further upstream.
        DataGridView1.Rows.Clear()
        node = el
        ' Index 0 and the user-defined level start from the maximum fault at the starting point,
        ' index 1 uses minIsc and index 2 uses Ief. The user-defined level overrides the value per
        ' row further down.
        fault = el.NonLimitedIscMaxStartingPoint
        If ComboBox1.SelectedIndex = 1 Then
            fault = el.minIsc
        ElseIf ComboBox1.SelectedIndex = 2 Then
            fault = el.Ief
        End If
        ' -1 marks that no device row exists yet. The first row's maximum time becomes the
        ' reference, and column 7 holds each row's minimum time minus it.
        firstMax = -1
        While node IsNot Nothing
            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                Dim sup As supply = CType(node, supply)
                If sup.MainDb() IsNot Nothing Then
                    Dim supDb As db = sup.MainDb()
                    ' Only supplies whose main board has the same DC value as el are studied;
                    ' other supplies add no rows.
                    If supDb.DC = el.DC Then
                        Dim vStep As Double = el.getVoltStep(sup)
                        ' The device fault is the fault divided by the voltage step, capped at the
                        ' board's maximum. The base fault is the same cap taken at base voltage.
                        ' With fault 10000 A, vStep 2 and board maximum 4000 A: device 4000 A,
                        ' base 8000 A.
                        Dim deviceFault As Double = Math.Min(supDb.NonLimitedIscMaxStartingPoint, fault / vStep)
                        Dim baseFault As Double = Math.Min(supDb.NonLimitedIscMaxStartingPoint * vStep, fault)
                        If sup.UseEACProtection Then
                            ' Rows.Count is the index the next added row will get, which is the
                            ' key dic_faults was filled with.
                            If ComboBox1.SelectedIndex = 3 AndAlso dic_faults.ContainsKey(DataGridView1.Rows.Count) Then
                                deviceFault = dic_faults(DataGridView1.Rows.Count)
                                baseFault = deviceFault
                            End If
                            Dim eacCurve As TimeAmparesCurve = TimeAmparesCurve.TimeAmparesCurveFromDeviceInForDeviceSequence(sup.EACProtectionDeviceIn, sup.EACdeviceSettings, sup._TransformerDC, sup.ParallelProtection, 1, sup, UseBreakingTime)
                            Dim eacMin As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(sup.EACProtectionDeviceIn, deviceFault, 1, eacCurve, sup.EACdeviceSettings, False, True, vStep, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMin, GlobalData.EnumCurvePurpose.None)
                            Dim eacMax As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(sup.EACProtectionDeviceIn, deviceFault, 1, eacCurve, sup.EACdeviceSettings, False, True, vStep, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMax, GlobalData.EnumCurvePurpose.None)
                            If firstMax = -1 Then
                                firstMax = eacMax
                            End If
                            Dim eacDescription As String = sup.EACProtectionDeviceIn.getShortDescription(sup.EACdeviceSettings, sup.EACProtectionDevicePoles, sup.ParallelProtection, False, False, Nothing, True, False, True, Nothing, False, Nothing, False)
                            ' Row layout: the node, name, protection description, voltage in kV,
                            ' fault in kA, minimum time, maximum time, and minimum time minus the
                            ' first row's maximum. The last three cells hold Nothing, 0 and
                            ' "Select". A description without a prefix makes this row kind 3.
                            DataGridView1.Rows.Add(New Object() {sup, sup.Text, eacDescription, If(el.type = 1 AndAlso Not el.IsPhPh(), Math.Round(sup.VoltsPhase / 1000, 2), sup.get3phVFrom1phV() / 1000), Math.Round(baseFault / 1000, 4), Math.Round(eacMin, 4), Math.Round(eacMax, 4), Math.Round(eacMin - firstMax, 4), Nothing, 0, "Select"})
                        End If
                        ' The HV device reuses the device fault computed for the supply, or its
                        ' own user-defined value. Its curve is scaled by
                        ' GetHVtoLVVoltageMultipier.
                        If sup.UseHVProtection Then
                            If ComboBox1.SelectedIndex = 3 AndAlso dic_faults.ContainsKey(DataGridView1.Rows.Count) Then
                                deviceFault = dic_faults(DataGridView1.Rows.Count)
                                baseFault = deviceFault
                            End If
                            Dim hvCurve As TimeAmparesCurve = TimeAmparesCurve.TimeAmparesCurveFromDeviceInForDeviceSequence(sup.HVProtectionDeviceIn, sup.HVdeviceSettings, 0, sup.HVParallelProtection, sup.GetHVtoLVVoltageMultipier, sup, UseBreakingTime)
                            Dim hvMin As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(sup.HVProtectionDeviceIn, deviceFault, 1, hvCurve, sup.HVdeviceSettings, False, True, vStep, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMin, GlobalData.EnumCurvePurpose.None)
                            Dim hvMax As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(sup.HVProtectionDeviceIn, deviceFault, 1, hvCurve, sup.HVdeviceSettings, False, True, vStep, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMax, GlobalData.EnumCurvePurpose.None)
                            If firstMax = -1 Then
                                firstMax = hvMax
                            End If
                            Dim hvDescription As String = sup.HVProtectionDeviceIn.getShortDescription(sup.HVdeviceSettings, sup.HVProtectionDevicePoles, sup.HVParallelProtection, False, False, Nothing, True, False, True, Nothing, False, Nothing, False)
                            ' The "HV: " prefix is what _seq_row_kind, the fault store and
                            ' plotFault use to tell this row from the supply's other row.
                            DataGridView1.Rows.Add(New Object() {sup, sup.Text, "HV: " & hvDescription, sup.PrimaryVoltage, Math.Round(baseFault / 1000, 4), Math.Round(hvMin, 4), Math.Round(hvMax, 4), Math.Round(hvMin - firstMax, 4), Nothing, 0, "Select"})
                        End If
                    End If
                End If
            Else
                Dim elem As element = CType(node, element)
                If elem.DC = el.DC Then
                    Dim eStep As Double = el.getVoltStep(elem)
                    If elem.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                        Dim board As db = CType(elem, db)
                        ' The incomer row is added before the board's own device row, so in the
                        ' grid the incomer sits just below the device that feeds the board.
                        If board.useIncomerSC Then
                            ' Same capping as for supplies, but against maxIsc of the board rather
                            ' than its maximum fault at the starting point.
                            Dim incomerFault As Double = Math.Min(board.maxIsc, fault / eStep)
                            Dim incomerBase As Double = Math.Min(elem.maxIsc * eStep, fault)
                            If ComboBox1.SelectedIndex = 3 AndAlso dic_faults.ContainsKey(DataGridView1.Rows.Count) Then
                                incomerFault = dic_faults(DataGridView1.Rows.Count)
                                incomerBase = incomerFault
                            End If
                            Dim incomerCurve As TimeAmparesCurve = TimeAmparesCurve.TimeAmparesCurveFromDeviceInForDeviceSequence(board.DeviceInIncomerSC, board.DeviceSettingsIncomer, board.DC, board.ParallelProtectionDeratingIncomer, 1, board, UseBreakingTime)
                            Dim incomerMin As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(board.DeviceInIncomerSC, incomerFault, 1, incomerCurve, board.DeviceSettingsIncomer, False, True, eStep, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMin, GlobalData.EnumCurvePurpose.None)
                            Dim incomerMax As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(board.DeviceInIncomerSC, incomerFault, 1, incomerCurve, board.DeviceSettingsIncomer, False, True, eStep, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMax, GlobalData.EnumCurvePurpose.None)
                            If firstMax = -1 Then
                                firstMax = incomerMax
                            End If
                            Dim incomerRow As Integer = DataGridView1.Rows.Add(New Object() {board, board.Description, "Incomer: " & board.IncomerDescriptionSC(True, False), If(el.type = 1 AndAlso Not el.IsPhPh(), Math.Round(board.VoltsPhase / 1000, 2), Math.Round(board.VoltsThreePhase / 1000, 2)), Math.Round(incomerBase / 1000, 4), Math.Round(incomerMin, 4), Math.Round(incomerMax, 4), Math.Round(incomerMin - firstMax, 4), Nothing, 0, "Select"})
                            ' The device-side fault in the Tag is what _seq_table_selectivity
                            ' reads. Supply rows get no Tag, so they never receive a table mark.
                            DataGridView1.Rows(incomerRow).Tag = incomerFault
                        End If
                    End If
                    If elem.useCPD Then
                        ' The element's own device is capped against its maximum fault at the
                        ' starting point, after dividing the fault by the element's voltage step.
                        Dim cpdFault As Double = Math.Min(elem.NonLimitedIscMaxStartingPoint, fault / eStep)
                        Dim cpdBase As Double = Math.Min(elem.NonLimitedIscMaxStartingPoint * eStep, fault)
                        If ComboBox1.SelectedIndex = 3 AndAlso dic_faults.ContainsKey(DataGridView1.Rows.Count) Then
                            cpdFault = dic_faults(DataGridView1.Rows.Count)
                            cpdBase = cpdFault
                        End If
                        Dim cpdCurve As TimeAmparesCurve = TimeAmparesCurve.TimeAmparesCurveFromDeviceInForDeviceSequence(elem.DeviceInSC, elem.DeviceSettings, elem.DC, elem.ParallelProtection, 1, elem, UseBreakingTime)
                        Dim cpdMin As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(elem.DeviceInSC, cpdFault, 1, cpdCurve, elem.DeviceSettings, False, True, eStep, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMin, GlobalData.EnumCurvePurpose.None)
                        Dim cpdMax As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(elem.DeviceInSC, cpdFault, 1, cpdCurve, elem.DeviceSettings, False, True, eStep, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMax, GlobalData.EnumCurvePurpose.None)
                        If firstMax = -1 Then
                            firstMax = cpdMax
                        End If
                        Dim cpdRow As Integer = DataGridView1.Rows.Add(New Object() {elem, elem.Description, elem.protection_description(True, False), If(el.type = 1 AndAlso Not el.IsPhPh(), Math.Round(elem.VoltsPhase / 1000, 2), Math.Round(elem.VoltsThreePhase / 1000, 2)), Math.Round(cpdBase / 1000, 4), Math.Round(cpdMin, 4), Math.Round(cpdMax, 4), Math.Round(cpdMin - firstMax, 4), Nothing, 0, "Select"})
                        DataGridView1.Rows(cpdRow).Tag = cpdFault
                    End If
                End If
            End If
            ' The walk stops at a parent UPS board with _TransformerDetails set. That board adds
            ' no rows of its own.
            node = node.Parent
            If node IsNot Nothing AndAlso node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(node, db).IsUPS AndAlso CType(node, db)._TransformerDetails Then
                Exit While
            End If
        End While
        If DataGridView1.Rows.Count > 0 Then
            ' The first row is the reference for column 7, so it shows "-" instead of a 0 margin.
            DataGridView1.Rows(0).Cells(7).Value = "-"
        End If
        If Not skipNumbers Then
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                ' Numbering counts down from the top. With 4 rows, the nearest device is (4) and
                ' the most upstream is (1).
                DataGridView1.Rows(i).Cells(1).Value = "(" & CStr(DataGridView1.Rows.Count - i) & ") " & DataGridView1.Rows(i).Cells(1).Value
            Next
        End If
    End Sub

    Public Sub refreshStudySelectivity()
        DataGridView1.Rows.Clear()
        Dim firstMax As Double = -1
        For i As Integer = 0 To SelectivityDevices.Count - 1
            Dim device As SelectivityItemDevice = SelectivityDevices(i)
            ' A fault of 0 or below is replaced by 1000 A and written back to the item, so later
            ' refreshes see the same value.
            If device.Fault <= 0 Then
                device.Fault = 1000
            End If
            Dim fault As Double = device.Fault
            ' The item's parallel count multiplied by its derating, and its own voltage step, go
            ' into the curve. The time lookup then uses a step of 1.
            Dim curve As TimeAmparesCurve = TimeAmparesCurve.TimeAmparesCurveFromDeviceInForDeviceSequence(device.DeviceIn, device.Settings, 0, device.Parallel * device.Derating, device.VoltageStep, Nothing, UseBreakingTime)
            Dim tMin As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(device.DeviceIn, fault, 1, curve, device.Settings, False, True, 1, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMin, GlobalData.EnumCurvePurpose.None)
            Dim tMax As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(device.DeviceIn, fault, 1, curve, device.Settings, False, True, 1, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMax, GlobalData.EnumCurvePurpose.None)
            If firstMax = -1 Then
                firstMax = tMax
            End If
            ' Same cell layout as the element rows, in list order. No Tag is set, so selectivity
            ' mode never gets table marks.
            DataGridView1.Rows.Add(New Object() {device, device.Description, device.DeviceIn.DescriptionWithManufacturer, Math.Round(device.RunningVolts / 1000, 2), Math.Round(fault / 1000, 4), Math.Round(tMin, 4), Math.Round(tMax, 4), Math.Round(tMin - firstMax, 4), Nothing, 0, "Select"})
        Next
        If DataGridView1.Rows.Count > 0 Then
            DataGridView1.Rows(0).Cells(7).Value = "-"
        End If
        For j As Integer = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(j).Cells(1).Value = "(" & CStr(DataGridView1.Rows.Count - j) & ") " & DataGridView1.Rows(j).Cells(1).Value
        Next
    End Sub

    Private Shared Function _is_no_trip(value As Object) As Boolean
        Dim t As Double
        ' Text such as "-" or "∞", and empty cells, do not parse, so they never count as no-trip.
        Return value IsNot Nothing AndAlso Double.TryParse(value.ToString, t) AndAlso t >= _no_trip_time
    End Function

    Private Function _row_no_trip(r As DataGridViewRow) As Boolean
        Return _is_no_trip(r.Cells(ColumnMin.Index).Value)
    End Function

    Private Sub DataGridView1_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = ColumnMin.Index OrElse e.ColumnIndex = ColumnMax.Index Then
                ' Only the displayed text changes. The cell value stays numeric, so the margin and
                ' sequence code still reads the real time.
                If _is_no_trip(e.Value) Then
                    e.Value = "∞"
                    e.FormattingApplied = True
                End If
            End If
        End If
    End Sub

    Public Sub SetNoTripRows()
        Dim col As Integer = Column5.Index
        Dim gridRows As DataGridViewRowCollection = DataGridView1.Rows
        Dim firstTrip As Integer
        ' When the first row trips, its reference values from the refresh are kept. Only the later
        ' no-trip rows get "-".
        If gridRows.Count = 0 OrElse Not _row_no_trip(gridRows(0)) Then
            For i As Integer = 1 To gridRows.Count - 1
                If _row_no_trip(gridRows(i)) Then
                    gridRows(i).Cells(col).Value = "-"
                End If
            Next
            Exit Sub
        End If
        ' When the first row does not trip, its huge maximum time would make every margin
        ' negative. The reference moves to the first tripping row. For example, with row 0 not
        ' tripping, row 1 at max 0.02 and row 2 at min 0.1, row 2 shows 0.08.
        firstTrip = -1
        For i As Integer = 0 To gridRows.Count - 1
            If _row_no_trip(gridRows(i)) Then
                gridRows(i).Cells(col).Value = "-"
            ElseIf firstTrip < 0 Then
                firstTrip = i
                gridRows(i).Cells(col).Value = "-"
            Else
                ' Each later tripping row shows its minimum time minus the reference row's maximum
                ' time.
                gridRows(i).Cells(col).Value = Math.Round(CDbl(gridRows(i).Cells(ColumnMin.Index).Value) - CDbl(gridRows(firstTrip).Cells(ColumnMax.Index).Value), 4)
            End If
        Next
    End Sub

    Public Sub SetSequence()
        Dim tripping As New List(Of DataGridViewRow)
        Dim numbers As Dictionary(Of Integer, Integer)
        Dim number As Integer
        For Each r As DataGridViewRow In DataGridView1.Rows
            If _row_no_trip(r) Then
                r.Cells(ColumnSeq.Index).Value = "∞"
            Else
                tripping.Add(r)
            End If
        Next
        ' Rows are ordered by time band: x comes first only when its maximum is below y's minimum.
        ' Overlapping bands compare as equal.
        tripping.Sort(Function(x As DataGridViewRow, y As DataGridViewRow)
                          Dim xMin As Double = CDbl(x.Cells(5).Value)
                          Dim xMax As Double = CDbl(x.Cells(6).Value)
                          Dim yMin As Double = CDbl(y.Cells(5).Value)
                          Dim yMax As Double = CDbl(y.Cells(6).Value)
                          If xMax < yMin Then
                              Return -1
                          ElseIf yMax < xMin Then
                              Return 1
                          Else
                              Return 0
                          End If
                      End Function)
        numbers = New Dictionary(Of Integer, Integer)
        number = 1
        For i As Integer = 0 To tripping.Count - 1
            If i > 0 Then
                Dim prevMin As Double = CDbl(tripping(i - 1).Cells(5).Value)
                Dim prevMax As Double = CDbl(tripping(i - 1).Cells(6).Value)
                Dim curMin As Double = CDbl(tripping(i).Cells(5).Value)
                Dim curMax As Double = CDbl(tripping(i).Cells(6).Value)
                ' A new number starts only when the previous band ends before this one begins. For
                ' example, (0.01, 0.02), (0.015, 0.03) and (0.1, 0.2) get 1, 1 and 2, so
                ' overlapping devices form one step.
                If prevMax < curMin Then
                    number += 1
                End If
            End If
            ' Keyed by grid row index rather than sorted position, because _seq_apply_tables
            ' compares grid neighbours.
            numbers(tripping(i).Index) = number
        Next
        _seq_apply_tables(numbers)
    End Sub

    Private Sub _seq_apply_tables(numbers As Dictionary(Of Integer, Integer))
        Dim gridRows As DataGridViewRowCollection = DataGridView1.Rows
        Dim marks As New Dictionary(Of Integer, String)
        Dim sameStep As New HashSet(Of Integer)
        ' Table marks are only checked in element mode. Row i is the device below row i+1, and
        ' both must trip with the upper device not earlier.
        If el IsNot Nothing Then
            For i As Integer = 0 To gridRows.Count - 2
                If numbers.ContainsKey(i) AndAlso numbers.ContainsKey(i + 1) AndAlso numbers(i) <= numbers(i + 1) Then
                    Dim mark As String = Nothing
                    ' Any exception from the table lookup counts as no result, so the row keeps
                    ' its plain number.
                    Try
                        mark = _seq_table_selectivity(gridRows(i), gridRows(i + 1))
                    Catch ex As Exception
                    End Try
                    If mark IsNot Nothing Then
                        marks(i + 1) = mark
                        ' When a table shows selectivity between two devices in one overlapping
                        ' step, the upper device is moved to its own later step.
                        If numbers(i) = numbers(i + 1) Then
                            sameStep.Add(i + 1)
                        End If
                    End If
                End If
            Next
        End If
        If sameStep.Count > 0 Then
            Dim subIndex As New Dictionary(Of Integer, Integer)
            Dim counters As New Dictionary(Of Integer, Integer)
            ' subIndex counts the marked same-step rows seen so far within each number. Rows after
            ' a split inside that group carry the higher sub-index.
            For i As Integer = 0 To gridRows.Count - 1
                If numbers.ContainsKey(i) Then
                    Dim n As Integer = numbers(i)
                    If Not counters.ContainsKey(n) Then
                        counters(n) = 0
                    End If
                    If sameStep.Contains(i) Then
                        counters(n) += 1
                    End If
                    subIndex(i) = counters(n)
                End If
            Next
            Dim keys As New SortedSet(Of Long)
            For Each i As Integer In numbers.Keys
                ' The combined key sorts by number, then sub-index. For numbers 1, 1 and 2 with
                ' the middle row split, the keys 100000, 100001 and 200000 rank 1, 2 and 3.
                keys.Add(numbers(i) * 100000L + subIndex(i))
            Next
            Dim ranks As New Dictionary(Of Long, Integer)
            For Each k As Long In keys
                ' Ranks are consecutive from 1 in key order, so splitting a step shifts every
                ' later step up by one.
                ranks(k) = ranks.Count + 1
            Next
            Dim renumbered As New Dictionary(Of Integer, Integer)
            For Each i As Integer In numbers.Keys
                renumbered(i) = ranks(numbers(i) * 100000L + subIndex(i))
            Next
            numbers = renumbered
        End If
        For Each i As Integer In numbers.Keys
            If marks.ContainsKey(i) Then
                ' Marked rows hold text such as "2 (T)". Others hold the plain integer, and both
                ' forms parse in _seq_build_steps.
                gridRows(i).Cells(ColumnSeq.Index).Value = CStr(numbers(i)) & " (" & marks(i) & ")"
            Else
                gridRows(i).Cells(ColumnSeq.Index).Value = numbers(i)
            End If
        Next
    End Sub

    Private Sub _seq_update_notes()
        If _note_base Is Nothing Then
            _note_base = LabelNote.Text
        End If
        Dim hasTotal As Boolean = False
        Dim hasPartial As Boolean = False
        Dim note As String
        For Each r As DataGridViewRow In DataGridView1.Rows
            Dim seq As String = If(r.Cells(ColumnSeq.Index).Value, "").ToString
            ' The legend lines are added only when at least one row carries that mark.
            If seq.EndsWith("(T)") Then
                hasTotal = True
            End If
            If seq.EndsWith("(P)") Then
                hasPartial = True
            End If
        Next
        note = _note_base
        If hasTotal Then
            note &= vbCrLf & "(T) Total selectivity with the device below it, from the manufacturer's selectivity tables"
        End If
        If hasPartial Then
            note &= vbCrLf & "(P) Partial selectivity with the device below it, from the manufacturer's selectivity tables (the fault within the selectivity limit)"
        End If
        LabelNote.Text = note
        _seq_layout_notes()
    End Sub

    Private Sub _seq_layout_notes()
        ' The note wraps within the space left of the voltage label, never narrower than 150 px. A
        ' height of 0 in MaximumSize leaves the height unlimited.
        Dim noteWidth As Integer = Math.Max(150, LabelVoltage.Left - LabelNote.Left - 12)
        LabelNote.MaximumSize = New Size(noteWidth, 0)
        ' The note sits at the bottom of the grid panel but never within 60 px of the grid top.
        ' The grid then shrinks to end above it, down to at least 40 px.
        LabelNote.Top = Math.Max(DataGridView1.Top + 60, PanelGrid.ClientSize.Height - LabelNote.Height - 6)
        LabelVoltage.Top = LabelNote.Top
        DataGridView1.Height = Math.Max(40, LabelNote.Top - 6 - DataGridView1.Top)
    End Sub

    Private Sub PanelGrid_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelGrid.Resize
        ' Layout is skipped until the first refresh has captured the note text.
        If _note_base IsNot Nothing Then
            _seq_layout_notes()
        End If
    End Sub

    Private Function _seq_table_selectivity(downRow As DataGridViewRow, upRow As DataGridViewRow) As String
        ' Only incomer and element device rows carry a Double Tag, so supply rows and selectivity
        ' mode return Nothing here.
        If Not TypeOf downRow.Tag Is Double Then
            Return Nothing
        End If
        Dim fault As Double = CDbl(downRow.Tag)
        Dim down As element = TryCast(downRow.Cells(0).Value, element)
        If down Is Nothing OrElse fault <= 0 Then
            Return Nothing
        End If
        Dim downIncomer As Boolean = If(downRow.Cells(2).Value, "").ToString.StartsWith("Incomer:")
        Dim upIncomer As Boolean = If(upRow.Cells(2).Value, "").ToString.StartsWith("Incomer:")
        Dim upDevice As DeviceIn
        Dim upIr As Double
        Dim downDevice As DeviceIn
        Dim downIr As Double
        ' The lower row is a board's incomer. The upper row must be the same board's own device
        ' row, and that board must use both devices and have NoSelIn off.
        If downIncomer Then
            Dim board As db = TryCast(down, db)
            If board Is Nothing OrElse upRow.Cells(0).Value IsNot board OrElse upIncomer Then
                Return Nothing
            End If
            If Not board.useCPD OrElse Not board.useIncomerSC OrElse board.NoSelIn Then
                Return Nothing
            End If
            upDevice = board.DeviceInSC
            downDevice = board.DeviceInIncomerSC
            If upDevice Is Nothing OrElse downDevice Is Nothing Then
                Return Nothing
            End If
            upIr = upDevice.getIr(board.DeviceSettings, False, False)
            downIr = downDevice.getIr(board.DeviceSettingsIncomer, False, False)
        Else
            ' The lower row is an element's device. The row above must be its active upstream
            ' board, and it must be the incomer row exactly when that board uses an incomer.
            If Not down.useCPD OrElse down.NoSel Then
                Return Nothing
            End If
            Dim upBoard As db = TryCast(down.ActiveUpstreamDeviceTreeNode, db)
            If upBoard Is Nothing OrElse upRow.Cells(0).Value IsNot upBoard OrElse upIncomer <> upBoard.useIncomerSC Then
                Return Nothing
            End If
            upDevice = down.getActiveDeviceUpstream()
            downDevice = down.DeviceInSC
            If upDevice Is Nothing OrElse downDevice Is Nothing Then
                Return Nothing
            End If
            upIr = upBoard.getInnEffective(upBoard.InnForSelectivity, upBoard, upBoard.VoltageStepForFaultLevel, Nothing)
            downIr = downDevice.getIr(down.DeviceSettings, False, False)
        End If
        ' Generic devices are not looked up in the tables.
        If downDevice.IsGeneric OrElse upDevice.IsGeneric Then
            Return Nothing
        End If
        ' Total selectivity gives "T" and partial success gives "P". Any other table result leaves
        ' no mark.
        Select Case GlobalData.DiscriminationTablesRecords.CheckTableDiscrimination(upDevice, upIr, downDevice, downIr, fault, Nothing, False)
            Case DiscriminationTablesRecords.DiscriminationTableResult.Total_Discrimination
                Return "T"
            Case DiscriminationTablesRecords.DiscriminationTableResult.Partial_Success_Discrimination
                Return "P"
        End Select
        Return Nothing
    End Function

    Public Sub SetStepDeltaT()
        Dim col As Integer = ColumnStepDT.Index
        ' Index of the last tripping row seen. -1 means none yet, so the first tripping row shows
        ' "-".
        Dim previous As Integer = -1
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            If _row_no_trip(DataGridView1.Rows(i)) Then
                DataGridView1.Rows(i).Cells(col).Value = "-"
            Else
                If previous < 0 Then
                    DataGridView1.Rows(i).Cells(col).Value = "-"
                Else
                    ' Each tripping row shows its minimum time minus the maximum time of the
                    ' nearest tripping row below it, with no-trip rows skipped. For example,
                    ' (0.01, 0.02), no trip, then (0.1, 0.3) gives 0.08 for the last row.
                    Dim tMin As Double = CDbl(DataGridView1.Rows(i).Cells(ColumnMin.Index).Value)
                    Dim tMax As Double = CDbl(DataGridView1.Rows(previous).Cells(ColumnMax.Index).Value)
                    DataGridView1.Rows(i).Cells(col).Value = Math.Round(tMin - tMax, 4)
                End If
                previous = i
            End If
        Next
    End Sub

    Public Sub refreshStudy()
        ' The steps hold references to rows that are about to be removed, so playback and the
        ' overlay are cleared first.
        If _seq_shown OrElse _seq_timer.Enabled Then
            _seq_stop(True)
        End If
        _refreshing = True
        DataGridView1.SuspendLayout()
        Dim rowIndex As Integer = 0
        Dim colIndex As Integer = 0
        ' The first selected cell is remembered and selected again after the rebuild, if that row
        ' still exists.
        If DataGridView1.SelectedCells.Count > 0 Then
            rowIndex = DataGridView1.SelectedCells(0).RowIndex
            colIndex = DataGridView1.SelectedCells(0).ColumnIndex
        End If
        If el IsNot Nothing Then
            refreshStudyElement()
        ElseIf SelectivityDevices IsNot Nothing Then
            refreshStudySelectivity()
        End If
        ' The order matters. Both margin columns are final before ColorGM, and SetSequence writes
        ' the numbers and marks that _seq_update_notes and _seq_fill_slider read.
        SetNoTripRows()
        SetStepDeltaT()
        SetSequence()
        _seq_update_notes()
        ColorGM()
        _seq_fill_slider()
        ' Column 0 holds the row's object, so a remembered column 0 is moved to the name column.
        If colIndex = 0 Then
            colIndex = 1
        End If
        If DataGridView1.RowCount > rowIndex Then
            DataGridView1.Rows(rowIndex).Cells(colIndex).Selected = True
        End If
        DataGridView1.ResumeLayout()
        _refreshing = False
        ' Selection events were ignored during the rebuild. One explicit call updates the fault
        ' box and plot for the restored row.
        DataGridView1_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub ButtonApplyAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApplyAll.Click
        Dim value As Double
        ' The text is in kA and must be above 0. It is written to every row, and the amperes are
        ' stored on each device so they survive later rebuilds.
        If Double.TryParse(TextBoxFault.Text, value) AndAlso value > 0 Then
            For Each r As DataGridViewRow In DataGridView1.Rows
                r.Cells(4).Value = value
                If TypeOf r.Cells(0).Value Is ElectricalOMCommon.Tree.TreeNode Then
                    ' Stored in dic_faults as well, so the refresh below uses it for this row.
                    dic_faults(r.Index) = value * 1000
                    Dim rowNode As ElectricalOMCommon.Tree.TreeNode = CType(r.Cells(0).Value, ElectricalOMCommon.Tree.TreeNode)
                    If rowNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                        Dim rowSupply As supply = CType(rowNode, supply)
                        If r.Cells(2).Value.ToString.StartsWith("HV:") Then
                            rowSupply.OpSeqFaultHV = dic_faults(r.Index)
                        Else
                            rowSupply.OpSeqFault = dic_faults(r.Index)
                        End If
                    Else
                        Dim rowElement As element = CType(rowNode, element)
                        If r.Cells(2).Value.ToString.StartsWith("Incomer:") Then
                            CType(rowNode, db).OpSeqFaultIncomer = dic_faults(r.Index)
                        Else
                            rowElement.OpSeqFault = dic_faults(r.Index)
                        End If
                    End If
                ElseIf TypeOf r.Cells(0).Value Is SelectivityItemDevice Then
                    Dim item As SelectivityItemDevice = CType(r.Cells(0).Value, SelectivityItemDevice)
                    item.Fault = value * 1000
                    ' In selectivity mode the event is raised once, for the first row, with no
                    ' item.
                    If r.Index = 0 Then
                        RaiseEvent OnSelectItem(Nothing, item.Fault)
                    End If
                End If
            Next
            refreshStudy()
        End If
    End Sub

    Private Sub ButtonApplySelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApplySelection.Click
        Dim value As Double
        ' Only the row of the first selected cell is changed. The value goes to the grid,
        ' dic_faults and the device, as in the Apply All button.
        If DataGridView1.SelectedCells.Count > 0 AndAlso Double.TryParse(TextBoxFault.Text, value) AndAlso value > 0 Then
            DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(4).Value = value
            If TypeOf DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(0).Value Is ElectricalOMCommon.Tree.TreeNode Then
                dic_faults(DataGridView1.SelectedCells(0).RowIndex) = value * 1000
                Dim rowNode As ElectricalOMCommon.Tree.TreeNode = CType(DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(0).Value, ElectricalOMCommon.Tree.TreeNode)
                If rowNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                    Dim rowSupply As supply = CType(rowNode, supply)
                    If DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(2).Value.ToString.StartsWith("HV:") Then
                        rowSupply.OpSeqFaultHV = dic_faults(DataGridView1.SelectedCells(0).RowIndex)
                    Else
                        rowSupply.OpSeqFault = dic_faults(DataGridView1.SelectedCells(0).RowIndex)
                    End If
                Else
                    Dim rowElement As element = CType(rowNode, element)
                    If DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(2).Value.ToString.StartsWith("Incomer:") Then
                        CType(rowNode, db).OpSeqFaultIncomer = dic_faults(DataGridView1.SelectedCells(0).RowIndex)
                    Else
                        rowElement.OpSeqFault = dic_faults(DataGridView1.SelectedCells(0).RowIndex)
                    End If
                End If
            ElseIf TypeOf DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(0).Value Is SelectivityItemDevice Then
                Dim item As SelectivityItemDevice = CType(DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(0).Value, SelectivityItemDevice)
                item.Fault = value * 1000
                ' Raised after the item's fault changes, with no item, so the receiver gets the
                ' new fault.
                RaiseEvent OnSelectItem(Nothing, item.Fault)
            End If
            refreshStudy()
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = ColumnSelect.Index Then
            ' The row comes from the first selected cell, not from e.RowIndex.
            If TypeOf DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(0).Value Is ElectricalOMCommon.Tree.TreeNode Then
                Dim rowNode As ElectricalOMCommon.Tree.TreeNode = CType(DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(0).Value, ElectricalOMCommon.Tree.TreeNode)
                SelectingNode = True
                ' SelectingNode is set only for the duration of the tree selection. Finally resets
                ' it even if the selection throws.
                Try
                    rowNode.TreeView.SelectedNode = rowNode
                Finally
                    SelectingNode = False
                End Try
            ElseIf TypeOf DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(0).Value Is SelectivityItemDevice Then
                RaiseEvent OnSelectItem(CType(DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex).Cells(0).Value, SelectivityItemDevice), -1)
            End If
        End If
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        ' Changes made by refreshStudy are ignored until it finishes and calls this handler
        ' itself.
        If DataGridView1.SelectedCells.Count > 0 AndAlso Not _refreshing Then
            Dim rowIndex As Integer = DataGridView1.SelectedCells(0).RowIndex
            If rowIndex >= 0 AndAlso rowIndex < DataGridView1.RowCount Then
                Dim item As SelectivityItemDevice = TryCast(DataGridView1.Rows(rowIndex).Cells(0).Value, SelectivityItemDevice)
                If item IsNot Nothing Then
                    ' Device faults are stored in amperes and shown in kA.
                    TextBoxFault.Text = Math.Round(item.Fault / 1000, 4).ToString
                    RaiseEvent OnSelectItem(item, item.Fault)
                Else
                    Dim fault As Double = 0
                    ' Column 4 is already in kA. The plot receives amperes.
                    Double.TryParse(DataGridView1.Rows(rowIndex).Cells(4).Value.ToString, fault)
                    TextBoxFault.Text = Math.Round(fault, 4).ToString
                    If el.TreeView IsNot Nothing AndAlso el.___main IsNot Nothing Then
                        ' Origin 1 is used for "Incomer" rows, 4 for "HV" rows and 0 for the rest,
                        ' cast to EnumDeviceInOrigin.
                        el.___main.plotFault(fault * 1000, DataGridView1.Rows(rowIndex).Cells(0).Value, CType(If(DataGridView1.Rows(rowIndex).Cells(2).Value.ToString.StartsWith("Incomer"), 1, If(DataGridView1.Rows(rowIndex).Cells(2).Value.ToString.StartsWith("HV"), 4, 0)), CurveViewer.CurveInstance.EnumDeviceInOrigin))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBoxGM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxGM.TextChanged
        DataGridView1.SuspendLayout()
        Dim minT As Double
        ' Text that does not parse, or a negative value, is not stored, but the grid is still
        ' recoloured. In element mode a missing GM is created as a new GradingMargin.
        If Double.TryParse(TextBoxGM.Text, minT) AndAlso minT >= 0 Then
            If el IsNot Nothing Then
                If el.GM Is Nothing Then
                    el.GM = New GradingMargin
                    el.GM.MinT = minT
                Else
                    el.GM.MinT = minT
                End If
            ElseIf SelectivityDevices IsNot Nothing Then
                ' In selectivity mode the value is kept on the first device only.
                Dim item As SelectivityItemDevice = SelectivityDevices(0)
                If item.GM Is Nothing Then
                    item.GM = New GradingMargin
                    item.GM.MinT = minT
                Else
                    item.GM.MinT = minT
                End If
            End If
        End If
        ColorGM()
        DataGridView1.ResumeLayout()
    End Sub

    Public Sub ColorGM()
        Dim mgm As Double
        ' A value above 0 switches to threshold colouring. Otherwise only negative margins are
        ' flagged.
        Dim useMin As Boolean = Double.TryParse(TextBoxGM.Text, mgm) AndAlso mgm > 0
        For Each r As DataGridViewRow In DataGridView1.Rows
            ColorMarginCell(r.Cells(Column5.Index), useMin, mgm)
            ColorMarginCell(r.Cells(ColumnStepDT.Index), useMin, mgm)
        Next
    End Sub

    Private Shared Sub ColorMarginCell(cell As DataGridViewCell, useMin As Boolean, mgm As Double)
        Dim margin As Double
        ' Cells holding "-" do not parse and keep their current colours.
        If Not Double.TryParse(cell.Value, margin) Then Exit Sub
        ' With a threshold of 0.3, a margin of 0.25 turns red and 0.35 white. With no threshold,
        ' only a margin below 0 turns yellow.
        If useMin AndAlso margin < mgm Then
            cell.Style.BackColor = Color.Red
            cell.Style.ForeColor = Color.White
        ElseIf Not useMin AndAlso margin < 0 Then
            cell.Style.BackColor = Color.Yellow
            cell.Style.ForeColor = Color.Black
        Else
            cell.Style.BackColor = Color.White
            cell.Style.ForeColor = Color.Black
        End If
    End Sub
End Class
