' Turns cells in a DataGridView's header rows into click-to-edit controls: drop-down buttons,
' underlined link text and yes/no boxes, plus the drop-down list that serves the list cells. A
' left mouse-down on an already selected row records which rows the click targets. The click
' handler then consumes that record and posts the action with BeginInvoke, so it runs after the
' grid has finished handling the click. Each action goes through PressHeader, which selects the
' target rows and triggers the column's header cell while a shared pending answer is set.
' ApplyCellEdit writes typed text onto elements as one undo step, and TypedNumber normalises typed
' numbers to the current culture.
Imports System.Windows.Forms.VisualStyles
Imports ElectricalOMCommon
Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

    ' ==========================================================
    '  Click-to-edit cells
    ' ==========================================================

    ' ==========================================================
    '  Rows targeted by a single click
    ' ==========================================================

    ' ==========================================================
    '  Click-to-open list fields
    ' ==========================================================

    'Size, pixels, of the drop-down arrow button of the click-to-open list
    'fields.

    ' ==========================================================
    '  Click-to-open hyperlink fields
    ' ==========================================================

    ' ==========================================================
    '  Click-to-open drop-down list
    ' ==========================================================
    Private WithEvents _listBox As ComboBox

    ' ==========================================================
    '  Multiple selection
    ' ==========================================================

    'Cells shown with a status colour; their link text keeps the cell's fore colour


    Private Shared Function TypedNumber(text As String) As String

        ' Trimmed once here; the untouched text is still used as the fallback result when no
        ' number is found.
        Dim t As String = text.Trim

        ' Commas are treated as thousands separators only when a "." is present or the text looks
        ' like grouped thousands, for example "1,234" or "12,345,678"; "2,5" matches neither and
        ' keeps its comma as a decimal mark.
        If (t.Contains(".") OrElse System.Text.RegularExpressions.Regex.IsMatch(t, "(^|[^\d,])[1-9]\d{0,2}(,\d{3})+(?![\d,])")) Then
            ' Removes only commas that sit between a digit and three more digits, so "1,234.5"
            ' becomes "1234.5".
            t = System.Text.RegularExpressions.Regex.Replace(t, "(?<=\d),(?=\d{3})", "")
        End If

        ' Any comma left is taken as a decimal mark, so "2,5" becomes "2.5".
        t = t.Replace(","c, "."c)

        ' Takes the first signed number in the text and ignores surrounding words or units, so
        ' "approx 2.5 mm" yields "2.5".
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(t, "[-+]?(?:\d+(?:\.\d*)?|\.\d+)")

        ' No digits at all: the text is returned trimmed, not rejected.
        If Not m.Success Then
            Return text.Trim
        End If

        Dim value As String = m.Value
        Dim sign As String = ""

        ' The sign is split off so the leading-zero and trailing-dot fixes below look at digits
        ' only; "-.5" becomes "-0.5".
        If value.StartsWith("-") OrElse value.StartsWith("+") Then
            sign = value.Substring(0, 1)
            value = value.Substring(1)
        End If

        ' Completes a bare fraction (".5" to "0.5") and drops a dangling point ("3." to "3").
        If value.StartsWith(".") Then value = "0" & value
        If value.EndsWith(".") Then value = value.Substring(0, value.Length - 1)

        ' The invariant "." is swapped for the current culture's separator, so "1234.5" reads
        ' "1234,5" where the culture uses a comma.
        Return sign & value.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
    End Function

    ''' <summary>
    ''' Runs the column header's action on the given rows, as if the header had been pressed with
    ''' those rows selected; answer carries a probe or a chosen list entry, and yesNo the checkbox
    ''' value.
    ''' </summary>
    Private Sub PressHeader(dg As DataGridView, col As Integer, rows As List(Of Integer), answer As ValueSelectorForCircuitDetails.CellAnswer, yesNo As Boolean)

        If _main Is Nothing OrElse IsDisposed OrElse col >= dg.Columns.Count Then
            Return
        End If

        ' Rows that are not header rows for this column are dropped, and nothing happens when none
        ' remain.
        rows = rows.Where(Function(r) IsHeaderRow(dg, r, col)).ToList()
        If rows.Count = 0 Then Return

        Dim header As DataGridViewColumnHeaderCell = dg.Columns(col).HeaderCell
        Dim curRow As Integer = -1
        Dim curCol As Integer = -1

        ' The current cell is restored afterwards only for a single-row edit; for several rows the
        ' selection made below is left in place.
        If rows.Count = 1 AndAlso dg.CurrentCell IsNot Nothing Then
            curRow = dg.CurrentCell.RowIndex
            curCol = dg.CurrentCell.ColumnIndex
        End If

        ' The scroll position is captured before the selection changes, because changing the
        ' selection and running the header action can scroll the grid.
        Dim firstRow As Integer = dg.FirstDisplayedScrollingRowIndex
        Dim horizontal As Integer = dg.HorizontalScrollingOffset

        ' The header action works on the selected rows, so the selection is rebuilt to exactly the
        ' target rows.
        dg.ClearSelection()

        For Each r As Integer In rows
            dg.Rows(r).Selected = True
        Next

        ' The answer is passed through a shared field for the length of the header action only.
        ValueSelectorForCircuitDetails.PendingCellAnswer = answer

        Try

            ' Only checkbox and button header cells react; with any other header type the rows are
            ' selected but nothing is pressed.
            If TypeOf header Is DataGridViewColumnHeaderCheckBoxCell Then
                DirectCast(header, DataGridViewColumnHeaderCheckBoxCell).SetFromCell(yesNo)
            ElseIf TypeOf header Is DatagridViewButtonHeaderCell Then
                DirectCast(header, DatagridViewButtonHeaderCell).PressFromCell()
            End If

        Finally
            ' Cleared in Finally so a failing header action cannot leave a stale answer for a
            ' later, unrelated press.
            ValueSelectorForCircuitDetails.PendingCellAnswer = Nothing
        End Try

        ' The header action may have removed rows or hidden columns, so the saved cell is checked
        ' against the current grid, and any failure to make it current is ignored.
        If curRow >= 0 AndAlso curRow < dg.Rows.Count AndAlso curCol < dg.Columns.Count AndAlso dg.Columns(curCol).Visible Then

            Try
                dg.CurrentCell = dg.Rows(curRow).Cells(curCol)
            Catch
            End Try

        End If

        RestoreScroll(dg, firstRow, horizontal)

    End Sub

    ''' <summary>
    ''' Puts the vertical and horizontal scroll position back after the grid has changed; each half
    ''' has its own Try so a failure in one does not skip the other.
    ''' </summary>
    Private Shared Sub RestoreScroll(dg As DataGridView, firstRow As Integer, horizontal As Integer)

        Try

            If firstRow >= 0 AndAlso dg.Rows.Count > 0 Then

                ' The saved first row is clamped to the last row in case rows were removed, and it
                ' is applied only when that row is visible.
                Dim first As Integer = Math.Min(firstRow, dg.Rows.Count - 1)

                If dg.Rows(first).Visible AndAlso dg.FirstDisplayedScrollingRowIndex <> first Then
                    dg.FirstDisplayedScrollingRowIndex = first
                End If

            End If

        Catch
        End Try

        ' The horizontal offset is restored even when the vertical restore failed or was skipped.
        Try

            If dg.HorizontalScrollingOffset <> horizontal Then
                dg.HorizontalScrollingOffset = horizontal
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Handled on mouse-down because the click itself may change the selection; the target rows are
    ''' captured while the clicked row is still selected.
    ''' </summary>
    Private Sub CellEdit_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs)

        'Remember whether the field editor of a header row single click can be
        'opened by this click, and which rows could be targeted:
        _clickRows = Nothing
        _clickCell = New Point(-1, -1)

        ' Only a plain left click on a real cell qualifies; Ctrl or Shift clicks are left to the
        ' grid's own multi-selection.
        If Not _cellEditOn OrElse e.Button <> MouseButtons.Left OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) <> Keys.None Then Return

        Dim dg As DataGridView = DirectCast(sender, DataGridView)

        ' A click on an unselected row targets only that row, so nothing is recorded and
        ' ClickRowsFor falls back to the single row.
        If Not IsHeaderRow(dg, e.RowIndex, e.ColumnIndex) OrElse Not dg.Rows(e.RowIndex).Selected Then Return

        Dim content As Rectangle = dg.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
        ' e.Location is relative to the cell, so the cell rectangle is moved to the origin before
        ' any hit tests.
        content = New Rectangle(0, 0, content.Width, content.Height)

        Dim hit As Boolean

        Select Case CellEditKindOf(dg, e.ColumnIndex)

            Case CellEditKind.HeaderList
                ' For list cells only the drop-down button counts; for link cells the whole cell
                ' counts.
                hit = ListButtonBounds(content).Contains(e.Location)

            Case CellEditKind.HeaderLink, CellEditKind.StatusLink
                hit = True

            Case CellEditKind.YesNo

                If Not HasYesNo(dg, e.RowIndex, e.ColumnIndex) Then Return
                Dim box As Rectangle = CheckBoxBounds(content)
                ' The checkbox target is enlarged by 3 pixels on each side, so a 13×13 box accepts
                ' clicks over 19×19.
                box.Inflate(3, 3)
                hit = box.Contains(e.Location)

            Case Else
                Return

        End Select

        If hit Then
            ' The recorded rows belong to this cell only; ClickRowsFor hands them out once.
            _clickRows = RowsFor(dg, e.RowIndex, e.ColumnIndex)
            _clickCell = New Point(e.ColumnIndex, e.RowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Returns the rows recorded at mouse-down if they were recorded for this same cell, otherwise
    ''' just the clicked row.
    ''' </summary>
    Private Function ClickRowsFor(dg As DataGridView, row As Integer, col As Integer) As List(Of Integer)

        Dim rows As List(Of Integer) = _clickRows
        Dim cell As Point = _clickCell

        ' The record is cleared before checking it, so each mouse-down is used by at most one
        ' click.
        _clickRows = Nothing
        _clickCell = New Point(-1, -1)

        If rows IsNot Nothing AndAlso cell = New Point(col, row) Then
            Return rows
        End If

        Return New List(Of Integer) From {row}

    End Function

    ''' <summary>
    ''' Opens the list for the cell stored in _listOnMouseUp (X is the column, Y the row), but only
    ''' when the mouse-up comes from the same grid and the row still exists.
    ''' </summary>
    Private Sub List_MouseUp(sender As Object, e As MouseEventArgs)
        Dim dg As DataGridView = _listOnMouseUpGrid
        Dim cell As Point = _listOnMouseUp

        _listOnMouseUpGrid = Nothing
        _listOnMouseUp = New Point(-1, -1)

        ' The stored cell is consumed above, so a second mouse-up does nothing.
        If dg Is Nothing OrElse dg IsNot sender OrElse cell.Y < 0 OrElse cell.Y >= dg.Rows.Count Then Return

        BeginInvoke(Sub() OpenListBox(dg, cell.Y, cell.X))
    End Sub

    ' ==========================================================
    Private Shared Function ListButtonBounds(ByVal cell As Rectangle) As Rectangle

        ' The button is flush with the cell's right edge, 1 pixel in, ListButtonWidth wide and 3
        ' pixels shorter than the cell, never under 1; a 22-pixel-high cell gives a 19-pixel
        ' button starting at y = 1.
        Return New Rectangle(cell.Right - ListButtonWidth - 1,
                cell.Top + 1,
                ListButtonWidth,
                Math.Max(1, cell.Height - 3))

    End Function

    ''' <summary>
    ''' Draws the drop-down button over header-row cells of list columns.
    ''' </summary>
    Private Sub List_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)

        If Not _cellEditOn OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return

        Dim dg As DataGridView = DirectCast(sender, DataGridView)

        If CellEditKindOf(dg, e.ColumnIndex) <> CellEditKind.HeaderList OrElse Not IsHeaderRow(dg, e.RowIndex, e.ColumnIndex) Then Return

        ' The cell is painted normally first and the button is drawn on top of it.
        e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

        If ComboBoxRenderer.IsSupported Then
            ' Uses the visual-styles renderer when the system supports it, otherwise the classic
            ' combo button.
            ComboBoxRenderer.DrawDropDownButton(e.Graphics, ListButtonBounds(e.CellBounds), ComboBoxState.Normal)
        Else
            ControlPaint.DrawComboButton(e.Graphics, ListButtonBounds(e.CellBounds), ButtonState.Normal)
        End If

        ' Handled stops the grid painting over the button.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Opens the drop-down list when the drop-down button of a header-row list cell is clicked
    ''' without modifiers.
    ''' </summary>
    Private Sub List_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)

        If Not _cellEditOn OrElse e.Button <> MouseButtons.Left OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) <> Keys.None Then Return

        Dim dg As DataGridView = DirectCast(sender, DataGridView)

        If CellEditKindOf(dg, e.ColumnIndex) <> CellEditKind.HeaderList OrElse Not IsHeaderRow(dg, e.RowIndex, e.ColumnIndex) Then Return

        Dim content As Rectangle = dg.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)

        ' The same button rectangle used for painting is used for the hit test, but in
        ' cell-relative coordinates to match e.Location.
        If Not ListButtonBounds(New Rectangle(0, 0, content.Width, content.Height)).Contains(e.Location) Then Return

        Dim row As Integer = e.RowIndex
        Dim col As Integer = e.ColumnIndex
        ' Rows are taken now, before the posted call runs, because ClickRowsFor clears the
        ' mouse-down record.
        Dim rows As List(Of Integer) = ClickRowsFor(dg, row, col)

        'Delay opening the drop-down until after this click,
        'so that the selection change and the opening do not conflict.
        BeginInvoke(Sub() OpenListBox(dg, row, col, rows))

    End Sub

    ''' <summary>
    ''' A cell is shown as a link when its column is a header-link column in a header row, or a
    ''' status-link column in a row of a non-spare element.
    ''' </summary>
    Private Function IsLinkCell(dg As DataGridView, row As Integer, col As Integer) As Boolean

        If Not _cellEditOn OrElse row < 0 OrElse col < 0 Then Return False

        Select Case CellEditKindOf(dg, col)

            Case CellEditKind.HeaderLink
                Return IsHeaderRow(dg, row, col)

            Case CellEditKind.StatusLink
                Return IsStatusRow(dg, row)

            Case Else
                Return False

        End Select

    End Function

    ''' <summary>
    ''' True for rows whose element is not a spare; out-of-range rows and rows without an element
    ''' are false.
    ''' </summary>
    Private Function IsStatusRow(dg As DataGridView, row As Integer) As Boolean

        If row < 0 OrElse row >= dg.Rows.Count Then Return False

        Dim e As element = TryCast(getElementFromRow(row, dg), element)

        Return e IsNot Nothing AndAlso Not TypeOf e Is spare

    End Function

    ''' <summary>
    ''' Selects the target rows and opens the status menu for their distinct non-spare elements,
    ''' anchored under the clicked cell.
    ''' </summary>
    Private Sub OpenStatusMenu(dg As DataGridView, row As Integer, col As Integer, rows As List(Of Integer))

        If row < 0 OrElse row >= dg.Rows.Count Then Return

        Dim elements As New List(Of ElectricalOMCommon.Tree.TreeNode)

        ' Every target row in range is selected, spares included, but only non-spare elements
        ' reach the menu.
        dg.ClearSelection()

        For Each r In rows

            If r >= 0 AndAlso r < dg.Rows.Count Then

                dg.Rows(r).Selected = True

                Dim e As element = TryCast(getElementFromRow(r, dg), element)

                ' Contains keeps each element once even when several selected rows lead to it.
                If e IsNot Nothing AndAlso Not TypeOf e Is spare AndAlso Not elements.Contains(e) Then
                    elements.Add(e)
                End If

            End If

        Next

        ' No menu when every target row is a spare or has no element.
        If elements.Count = 0 Then Return

        Dim area As Rectangle = dg.GetCellDisplayRectangle(col, row, False)

        ' The menu's top-left corner is at the bottom-left of the clicked cell, in grid
        ' coordinates.
        ShowStatusMenu(dg, elements, New Point(area.Left, area.Bottom))

    End Sub

    ''' <summary>
    ''' Draws link cells as underlined text; blank link cells keep the grid's normal painting.
    ''' </summary>
    Private Sub Link_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)

        Dim dg As DataGridView = DirectCast(sender, DataGridView)

        If Not IsLinkCell(dg, e.RowIndex, e.ColumnIndex) Then Return

        Dim text As String = If(e.FormattedValue Is Nothing, "", e.FormattedValue.ToString())
        'Blank link cells are painted as usual.
        If text.Trim.Length = 0 Then Return

        ' Background, borders and selection are painted by the grid; only the text is drawn here.
        e.Paint(e.ClipBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)

        Dim font As Font = If(e.CellStyle.Font, dg.DefaultCellStyle.Font)

        ' The underlined font is cached and rebuilt only when the cell font's family or size
        ' differs from the cached one.
        If _linkFont Is Nothing OrElse Not _linkFont.FontFamily.Equals(font.FontFamily) OrElse _linkFont.Size <> font.Size Then
            _linkFont = New Font(font, font.Style Or FontStyle.Underline)
        End If

        Dim selected As Boolean = (e.State And DataGridViewElementStates.Selected) <> 0
        Dim cell As DataGridViewCell = dg.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Dim qualified As Boolean = _statusColoured.Contains(cell)
        ' Selected cells use the selection fore colour, status-coloured cells keep their own fore
        ' colour, and all others are blue.
        Dim foreColor As Color = If(selected, e.CellStyle.SelectionForeColor, If(qualified, e.CellStyle.ForeColor, Color.Blue))

        Dim alignLeft As Boolean = e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Only MiddleLeft alignment is drawn left-aligned; every other alignment is centred. Long
        ' text wraps and ends with an ellipsis.
        Dim flags As TextFormatFlags = If(alignLeft, TextFormatFlags.Left, TextFormatFlags.HorizontalCenter) Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis

        Dim bounds As Rectangle = e.CellBounds
        ' The text is kept 2 pixels in from the sides and 1 from the top and bottom.
        bounds.Inflate(-2, -1)

        TextRenderer.DrawText(e.Graphics, text, _linkFont, bounds, foreColor, flags)

        ' Handled stops the grid drawing its own text over the link.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' A plain left click on a link opens the status menu for status links, or presses the header
    ''' with yesNo True for header links.
    ''' </summary>
    Private Sub Link_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)

        If Not _cellEditOn OrElse e.Button <> MouseButtons.Left OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) <> Keys.None Then Return

        Dim dg As DataGridView = DirectCast(sender, DataGridView)
        If Not IsLinkCell(dg, e.RowIndex, e.ColumnIndex) Then Return

        Dim row As Integer = e.RowIndex
        Dim col As Integer = e.ColumnIndex

        'Remember which rows to target, then let the link cell
        'run (and release) the mouse button before the field setup runs:
        Dim rows As List(Of Integer) = ClickRowsFor(dg, row, col)

        ' Both actions are posted so they run after the grid has finished processing the click.
        If CellEditKindOf(dg, col) = CellEditKind.StatusLink Then
            BeginInvoke(Sub() OpenStatusMenu(dg, row, col, rows))
        Else
            BeginInvoke(Sub() PressHeader(dg, col, rows, Nothing, True))
        End If

    End Sub

    ''' <summary>
    ''' Shows the hand cursor over link cells; the cursor is set only when it changes.
    ''' </summary>
    Private Sub Link_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs)
        Dim dg As DataGridView = DirectCast(sender, DataGridView)
        Dim cursor As Cursor = If(IsLinkCell(dg, e.RowIndex, e.ColumnIndex), Cursors.Hand, Cursors.Default)
        If dg.Cursor IsNot cursor Then dg.Cursor = cursor
    End Sub

    Private Sub Link_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs)
        Dim dg As DataGridView = DirectCast(sender, DataGridView)
        ' Only the hand cursor set above is reset, so any other cursor chosen elsewhere is left
        ' alone.
        If dg.Cursor Is Cursors.Hand Then dg.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the drop-down list over a cell; when no rows are given, the rows come from RowsFor.
    ''' </summary>
    Private Sub OpenListBox(dg As DataGridView, row As Integer, col As Integer, Optional rows As List(Of Integer) = Nothing)

        ' Any list already open is closed first, so only one is ever shown.
        HideListBox()

        If row < 0 OrElse row >= dg.Rows.Count Then Return

        If rows Is Nothing Then rows = RowsFor(dg, row, col)

        ' A probe answer asks the header action to report its value selector instead of applying a
        ' value.
        Dim answer As New ValueSelectorForCircuitDetails.CellAnswer With {.Probe = True}

        PressHeader(dg, col, rows, answer, False)

        ' No selector means the header does not offer a list, so nothing opens.
        Dim selector As ValueSelectorForCircuitDetails = answer.Probed
        If selector Is Nothing Then Return

        Dim e As element = TryCast(getElementFromRow(row, dg), element)

        Dim entries As List(Of ListEntry)
        Try
            entries = ListEntries(selector)
            _listParallel = 0
            ' For cross-section columns the parallel count is kept with the list: the element's
            ' parallel CPC count for a CPC cross-section, otherwise its parallel cable count, and
            ' 0 in every other case.
            If e IsNot Nothing AndAlso (selector.ValueType = ValueSelectorForCircuitDetails.ValueTypeEnum.CSA OrElse selector.ValueType = ValueSelectorForCircuitDetails.ValueTypeEnum.CSA_NEC) Then
                _listParallel = If(selector.isCPCCSA, e.ParallelCPC, e.ParallelCables)
            End If
        Finally
            ' The selector is needed only to read the entries and is disposed here even if reading
            ' them fails.
            selector.Dispose()
        End Try

        ' The row is checked again because the probe may have changed the grid.
        If entries.Count = 0 OrElse row >= dg.Rows.Count Then Return

        ' The combo box is created once and reused for every list.
        If _listBox Is Nothing Then

            _listBox = New ComboBox With {
                .DropDownStyle = ComboBoxStyle.DropDownList,
                .Visible = False,
                .IntegralHeight = False,
                .MaxDropDownItems = 20
            }

        End If

        ' The combo box is moved into the clicked grid so that cell coordinates can be used
        ' directly.
        If _listBox.Parent IsNot dg Then dg.Controls.Add(_listBox)

        ' The grid, column and rows are stored for the commit handler, which applies the chosen
        ' entry to them.
        _listGrid = dg
        _listColumn = col
        _listRows = rows
        _listCommitted = False

        Dim area As Rectangle = dg.GetCellDisplayRectangle(col, row, False)

        _listBox.Font = dg.DefaultCellStyle.Font
        _listBox.Items.Clear()
        _listBox.Items.AddRange(entries.ToArray())
        ' The combo box covers the cell and is never narrower than 60 pixels.
        _listBox.Bounds = New Rectangle(area.X, area.Y, Math.Max(area.Width, 60), area.Height)

        'The drop-down is only as wide as necessary, the cell width and
        'the widest entry, but no wider than 500.
        Dim width As Integer = area.Width

        For Each entry In entries
            ' 24 pixels are added to each measured text; with an 80-pixel cell and a widest entry
            ' of 150 pixels the drop-down becomes 174, and a 600-pixel entry is capped at 500.
            width = Math.Max(width, TextRenderer.MeasureText(entry.Text, _listBox.Font).Width + 24)
        Next

        _listBox.DropDownWidth = Math.Min(width, 500)
        _listBox.Visible = True
        _listBox.BringToFront()
        _listBox.Focus()
        _listBox.DroppedDown = True

    End Sub

    ''' <summary>
    ''' Builds the list entries from the selector's combo items, recording which item index and
    ''' which CPC selection each entry stands for.
    ''' </summary>
    Private Shared Function ListEntries(selector As ValueSelectorForCircuitDetails) As List(Of ListEntry)

        Dim entries As New List(Of ListEntry)

        Dim type As ValueSelectorForCircuitDetails.ValueTypeEnum = selector.ValueType

        For i As Integer = 0 To selector.ComboBoxValue.Items.Count - 1

            Dim text As String = selector.ItemText(i)
            Dim low As String = text.ToLowerInvariant()

            'A separated CPC configuration gets one entry for each of the
            'first two CPC selections.
            If type = ValueSelectorForCircuitDetails.ValueTypeEnum.CPCConfig AndAlso
                (low.Contains("separa") OrElse low.Contains("χωρισ")) AndAlso
                selector.ComboBoxCPCSelection.Items.Count >= 2 Then

                ' An item whose lower-cased text contains either stem is split into two entries,
                ' one per CPC selection 0 and 1; three items with the middle one split give four
                ' entries.
                For c As Integer = 0 To 1
                    entries.Add(New ListEntry With {
                        .Text = text & " - " & selector.ComboBoxCPCSelection.Items(c).ToString(),
                        .ItemIndex = i, .CPCSelection = c})
                Next

            Else
                entries.Add(New ListEntry With {.Text = text, .ItemIndex = i, .CPCSelection = 0})
            End If

        Next

        'A CSA cell with extra CPC conductors, show them too
        If selector.isCPCCSA AndAlso
            (type = ValueSelectorForCircuitDetails.ValueTypeEnum.CSA OrElse type = ValueSelectorForCircuitDetails.ValueTypeEnum.CSA_NEC) Then

            ' Extra CPC conductors start at selection 1 and have ItemIndex -1, since they choose a
            ' CPC selection rather than an item.
            For i As Integer = 1 To selector.ComboBoxCPCSelection.Items.Count - 1
                entries.Add(New ListEntry With {
                    .Text = selector.ComboBoxCPCSelection.Items(i).ToString(),
                    .ItemIndex = -1, .CPCSelection = i})
            Next

        End If

        Return entries

    End Function

    ''' <summary>
    ''' Applies the chosen entry to the stored grid, column and rows by pressing the header with an
    ''' answer carrying the entry and the parallel count.
    ''' </summary>
    Private Sub ListBox_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles _listBox.SelectionChangeCommitted

        Dim entry As ListEntry = TryCast(_listBox.SelectedItem, ListEntry)

        If entry Is Nothing OrElse _listGrid Is Nothing Then Return

        ' Marked before the list is hidden, so the DropDownClosed that follows does not post a
        ' second hide.
        _listCommitted = True

        ' Copied first because HideListBox clears _listGrid.
        Dim dg As DataGridView = _listGrid
        Dim col As Integer = _listColumn
        Dim rows As List(Of Integer) = _listRows

        Dim answer As New ValueSelectorForCircuitDetails.CellAnswer With {
            .ItemIndex = entry.ItemIndex, .CPCSelection = entry.CPCSelection, .Parallel = _listParallel}

        ' The list is hidden before the value is applied; the header press is posted so it runs
        ' after the combo box has finished its own event.
        HideListBox()

        BeginInvoke(Sub() PressHeader(dg, col, rows, answer, True))

    End Sub

    ''' <summary>
    ''' Closing the drop-down without a committed choice, for example with Escape, hides the list;
    ''' the hide is posted so the close finishes first.
    ''' </summary>
    Private Sub ListBox_DropDownClosed(sender As Object, e As EventArgs) Handles _listBox.DropDownClosed

        'If the drop-down was closed without a selection (Escape),
        ' hide the list.
        If Not _listCommitted Then BeginInvoke(Sub() HideListBox())

    End Sub

    ''' <summary>
    ''' Escape hides the list and is marked handled so it goes no further.
    ''' </summary>
    Private Sub ListBox_KeyDown(sender As Object, e As KeyEventArgs) Handles _listBox.KeyDown

        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            HideListBox()
        End If

    End Sub

    ''' <summary>
    ''' Leaving the combo box in any way, such as clicking elsewhere, closes the list without
    ''' applying anything.
    ''' </summary>
    Private Sub ListBox_Leave(sender As Object, e As EventArgs) Handles _listBox.Leave

        HideListBox()

    End Sub

    ''' <summary>
    ''' Hides the list and gives focus back to its grid; calling it while the list is already hidden
    ''' does nothing.
    ''' </summary>
    Private Sub HideListBox()

        If _listBox Is Nothing OrElse Not _listBox.Visible Then Return

        Dim dg As DataGridView = _listGrid

        _listBox.Visible = False
        ' Only the grid reference is cleared; the stored column and rows stay until the next
        ' OpenListBox.
        _listGrid = Nothing

        ' Focus goes back to the grid only while it still exists and is visible.
        If dg IsNot Nothing AndAlso Not dg.IsDisposed AndAlso dg.Visible Then dg.Focus()

    End Sub

    ''' <summary>
    ''' Writes typed text onto the target elements for the given edit kind, then saves, redraws and
    ''' refreshes the open editors.
    ''' </summary>
    Private Sub ApplyCellEdit(kind As CellEditKind, text As String, targets As List(Of element))

        If _main Is Nothing OrElse IsDisposed Then Return

        ' Status comments are set for all targets in one call and saved, skipping the undo, redraw
        ' and refresh steps below.
        If kind = CellEditKind.StatusComment Then
            _main.SetElementStatusCommentText(text, targets.Cast(Of ElectricalOMCommon.Tree.TreeNode).ToList)
            _main.is_save()
            Return
        End If

        Dim is_cable_id As Boolean = kind = CellEditKind.CableID

        ' In cable IDs a backslash before H or h is replaced with a forward slash, so "\H" becomes
        ' "/H".
        If is_cable_id AndAlso (text.Contains("\H") OrElse text.Contains("\h")) Then text = text.Replace("\H", "/H").Replace("\h", "/h")

        Dim cable_id_edits As New List(Of main.CableIDEdit)

        ' Wait cursor + disable redraw while the batch of property
        ' sets coalesces into one undo entry.
        _main.Cursor = Cursors.WaitCursor
        ' The token returned by DisableRedraw must be passed back to EnableRedraw.
        Dim scroll_protection As Guid = _main.__schematics_control._ptr_root.DisableRedraw()
        Dim undo_step As Integer = _main.BeginUndo(CellEditUndoText(kind), False, False)

        ' EndUndo and EnableRedraw run in Finally so a failing set cannot leave the undo step open
        ' or redraw switched off.
        Try

            For Each e As element In targets

                Select Case kind

                    Case CellEditKind.Prefix

                        e.PlanPrefix = text
                        CopyToParallelSwitchboard(e)

                    Case CellEditKind.Description

                        e.DescriptionNoPrefix = text
                        CopyToParallelSwitchboard(e)

                    Case CellEditKind.CableID

                        ' The old ID is read before the set so the change can be detected and
                        ' recorded.
                        Dim before_id As String = e._CableID

                        e.CableID = text

                        ' The node text is refreshed only when the ID actually changed.
                        If before_id <> text Then element._set_node_text(e, False)

                        ' One record per target, holding its previous ID, for the duplicate check
                        ' after the batch.
                        cable_id_edits.Add(New main.CableIDEdit(e, before_id))

                    Case CellEditKind.BoardLocation

                        ' Board location edits require each target to be a db; any other element
                        ' makes DirectCast throw.
                        DirectCast(e, db).BoardLocationWithUndo = text
                        e.ForceApplyDescriptionToSchematic()

                End Select

            Next

        Finally

            _main.EndUndo(undo_step)
            _main.__schematics_control._ptr_root.EnableRedraw(scroll_protection, True)

        End Try

        ' Duplicate cable IDs are checked once for the whole batch, after the undo step has
        ' closed.
        If cable_id_edits.Count > 0 Then _main.RecheckDuplicateCableIDsAfterGridEdit(cable_id_edits)

        _main.is_save()

        _main.RedrawSchematic()

        'Refresh any other open Circuit Details editors
        RefreshOpenEditors(kind, targets)
        ' The second argument is True only for prefix and description edits.
        _main.CircuitsDetailsEditor.RefreshAfterCellEdit(targets, kind = CellEditKind.Prefix OrElse kind = CellEditKind.Description)
        _main.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Gives the undo-step caption for a cell edit kind.
    ''' </summary>
    Private Shared Function CellEditUndoText(kind As CellEditKind) As String
        Select Case kind
            Case CellEditKind.Prefix : Return "Circuit details prefix edit"
            Case CellEditKind.Description : Return "Circuit details description edit"
            Case CellEditKind.CableID : Return "Circuit details cable ID edit"
            ' Every kind other than prefix, description and cable ID gets the board location
            ' caption.
            Case Else : Return "Circuit details board location edit"
        End Select
    End Function

End Class
