Imports System.Drawing
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles
Imports ElectricalOM.ValueSelectorForCircuitDetails

Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits UserControl

    ' -----------------------------------------------------------------------
    ' Cell-edit mode.
    '
    ' When on it shows the Prefix and Description columns, makes the Cable ID
    ' and Board Location columns editable and makes the registered header
    ' cells editable; a header edit is applied to every target row.
    ' -----------------------------------------------------------------------

    Private Const ColCableID As Integer = 10           ' Cable ID column of the conductor grid

    ' Whether cell edit is on.

    ' Elements a Prefix/Description/CableID/BoardLocation/StatusComment edit is
    ' applied to; Nothing for a header edit.

    ' The header edit in progress.

    ' The editable header cells of every grid, by column index.

    ' The Yes/No header cell drawn as a checkbox (size cached), the last
    ' checkbox click (cell and time) and the cell whose list opens on mouse up.

    ''' <summary>
    ''' Sets the cell edit mode on or off; does nothing in arc flash mode.
    ''' </summary>
    ''' <param name="editOn"></param>
    ''' <remarks></remarks>
    Friend Sub SetCellEdit(editOn As Boolean)
        If _IsArcFlash Then Exit Sub
        ' Setting the mode it already has does nothing, so columns are not refilled.
        If _cellEditOn = editOn Then Exit Sub
        If Not editOn Then
            HideListBox()
            'leave any cell edit in progress
            For Each dg As DataGridView In Dgs
                If dg.IsCurrentCellInEditMode Then
                    ' Cancelling first restores the old value, so the CellEndEdit raised by
                    ' EndEdit sees no change and applies nothing.
                    dg.CancelEdit() 'discard the value without applying it
                    dg.EndEdit() 'end edit
                End If
            Next
        End If
        ' Must be set before the columns are set and filled, because FillCellEditColumns does
        ' nothing while the mode is off.
        _cellEditOn = editOn
        SetCellEditColumns()
        FillCellEditColumns()
        For Each dg As DataGridView In Dgs
            ' Repaint so the Yes/No cells switch between text and checkbox, since their painting
            ' depends on the mode.
            dg.Invalidate()
        Next
    End Sub

    ' Shows or hides the mode columns of every grid.
    Private Sub SetCellEditColumns()
        For Each dg As DataGridView In Dgs
            For Each columnName As String In {ColEditPrefix, ColEditDescription}
                If dg.Columns.Contains(columnName) Then
                    dg.Columns(columnName).Visible = _cellEditOn
                    dg.Columns(columnName).ReadOnly = Not _cellEditOn
                End If
            Next
            ' ... and the editable number/text header columns are editable too
            If _headerKinds.ContainsKey(dg) Then
                For Each kvp As KeyValuePair(Of Integer, CellEditKind) In _headerKinds(dg)
                    If kvp.Value = CellEditKind.HeaderNumber OrElse kvp.Value = CellEditKind.HeaderText Then
                        ' Only button header columns are made editable, matching CellEditKindOf,
                        ' which ignores registrations under other header cells.
                        If kvp.Key < dg.Columns.Count AndAlso TypeOf dg.Columns(kvp.Key).HeaderCell Is DatagridViewButtonHeaderCell Then
                            dg.Columns(kvp.Key).ReadOnly = Not _cellEditOn
                        End If
                    End If
                Next
            End If
        Next
        ' Found by index 10, so moving the Cable ID column changes which column becomes editable.
        DataGridViewConductor.Columns(ColCableID).ReadOnly = Not _cellEditOn
        DataGridViewLoad.Columns(ColBoardLocation).ReadOnly = Not _cellEditOn
        ' The status comment column may be missing; Board Location is always looked up.
        If DataGridViewLoad.Columns.Contains(ColStatusComment) Then
            DataGridViewLoad.Columns(ColStatusComment).ReadOnly = Not _cellEditOn
        End If
    End Sub

    ' Called after the circuit lists have been filled: hides the list box,
    ' fills the mode columns and marks clashing Cable IDs.
    Private Sub AfterCircuitsListed()
        If _IsArcFlash Then Exit Sub

        HideListBox()
        FillCellEditColumns()
        ' Runs whether or not the mode is on.
        MarkCableIDClashes()
    End Sub

    ' Fills the mode columns of every grid from the elements of its rows.
    Private Sub FillCellEditColumns()
        If _cellEditOn Then
            For Each dg As DataGridView In Dgs
                If dg.Columns.Contains(ColEditPrefix) AndAlso ElemetsRows.ContainsKey(dg) Then
                    For Each element As KeyValuePair(Of ElectricalOMCommon.Tree.TreeNode, Integer) In ElemetsRows(dg)
                        ' Keys that are not elements become Nothing and are skipped by
                        ' FillCellEditRow.
                        FillCellEditRow(dg, element.Value, TryCast(element.Key, ElectricalOMCommon.element))
                    Next
                End If
            Next
        End If
    End Sub

    ' Shows in a row the element's Prefix and Description.
    Private Sub FillCellEditRow(dg As DataGridView, rowIndex As Integer, el As ElectricalOMCommon.element)
        If el Is Nothing Then Exit Sub
        With dg.Rows(rowIndex)
            .Cells(ColEditPrefix).Value = CellEditValue(CellEditKind.Prefix, el)
            .Cells(ColEditDescription).Value = CellEditValue(CellEditKind.Description, el)
        End With
    End Sub

    ' Determines what kind of edit a column leads to.
    Private Function CellEditKindOf(dg As DataGridView, columnIndex As Integer) As CellEditKind
        ' Out of range indexes, such as -1 for the row header column, lead to no edit.
        If columnIndex < 0 OrElse columnIndex >= dg.Columns.Count Then Return CellEditKind.None
        Dim column As DataGridViewColumn = dg.Columns(columnIndex)
        ' The named and fixed columns are checked before the header cell, so they never become
        ' header edits, even under a button header.
        If column.Name = ColEditPrefix Then Return CellEditKind.Prefix
        If column.Name = ColEditDescription Then Return CellEditKind.Description
        ' Cable ID is matched by index, not name.
        If dg Is DataGridViewConductor AndAlso columnIndex = ColCableID Then Return CellEditKind.CableID
        If dg Is DataGridViewLoad AndAlso column.Name = ColBoardLocation Then Return CellEditKind.BoardLocation
        If dg Is DataGridViewLoad AndAlso column.Name = ColStatus Then Return CellEditKind.StatusLink
        If dg Is DataGridViewLoad AndAlso column.Name = ColStatusComment Then Return CellEditKind.StatusComment
        ' A yes/no header cell
        If TypeOf column.HeaderCell Is DataGridViewColumnHeaderCheckBoxCell Then Return CellEditKind.YesNo
        Dim k As CellEditKind
        ' Header number, text, list and link kinds need both a button header cell and a
        ' registration for the column.
        If TypeOf column.HeaderCell Is DatagridViewButtonHeaderCell AndAlso _
           _headerKinds.ContainsKey(dg) AndAlso _
           _headerKinds(dg).TryGetValue(columnIndex, k) Then Return k
        Return CellEditKind.None
    End Function

    ' True when the edit is kept on the element itself (not a header edit).
    Private Shared Function IsKeptHere(kind As CellEditKind) As Boolean
        ' Only these kinds are written to the element; header kinds and StatusLink are not.
        Return kind = CellEditKind.Prefix OrElse kind = CellEditKind.Description OrElse _
               kind = CellEditKind.CableID OrElse kind = CellEditKind.BoardLocation OrElse _
               kind = CellEditKind.StatusComment
    End Function

    ' True when this kind of edit applies to the element.
    Private Shared Function CellEditApplies(kind As CellEditKind, el As ElectricalOMCommon.element) As Boolean
        ' Spares and elements other than boards and circuits never take an element edit.
        If el Is Nothing OrElse TypeOf el Is ElectricalOMCommon.spare Then Return False
        If el.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Board AndAlso _
           el.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then
            Return False
        End If
        ' Board Location applies only to boards, never to circuits.
        If kind = CellEditKind.BoardLocation Then Return el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Board
        ' Header kinds and StatusLink give False here; they never become element edits.
        Return IsKeptHere(kind)
    End Function

    ' The value of this cell for the element.
    Private Shared Function CellEditValue(kind As CellEditKind, el As ElectricalOMCommon.element) As String
        Select Case kind
            Case CellEditKind.Prefix : Return el.PlanPrefix
            Case CellEditKind.Description : Return If(el.DescriptionNoPrefix, "")
            Case CellEditKind.CableID : Return If(el._CableID, "")
            Case CellEditKind.BoardLocation : Return CType(el, ElectricalOMCommon.db).BoardLocationWithUndo
            ' Kinds without a stored value give "".
            Case CellEditKind.StatusComment : Return If(CType(el, ElectricalOMCommon.Tree.TreeNode)._StatusComment, "")
        End Select
        Return ""
    End Function

    ' True when a header edit can act on this row: false for a not applicable
    ' cell, always true on the load densities grid, else true when the row
    ' holds an element the header acts on.
    Private Function IsHeaderRow(dg As DataGridView, rowIndex As Integer, col As Integer) As Boolean
        If rowIndex < 0 OrElse rowIndex >= dg.Rows.Count Then Return False
        ' The not applicable check is skipped for an out of range column, but the row can still
        ' pass.
        If col >= 0 AndAlso col < dg.Columns.Count AndAlso IsNotApplicable(dg.Rows(rowIndex).Cells(col)) Then Return False
        ' Rows of the load densities grid are not checked for an element or for HeaderActsOn.
        If dg Is DataGridViewLoadDensities Then Return True
        Dim el As ElectricalOMCommon.element = TryCast(getElementFromRow(rowIndex, dg), ElectricalOMCommon.element)
        Return el IsNot Nothing AndAlso HeaderActsOn(dg, col, el)
    End Function

    ' Whether the header of this column acts on the element: some columns
    ' apply only where the element allows them.
    Private Function HeaderActsOn(dg As DataGridView, col As Integer, el As ElectricalOMCommon.element) As Boolean
        ' These column indexes must follow the column order of the conductor and PD grids.
        If dg Is DataGridViewConductor AndAlso col = 14 Then Return el.AllowLSZH() AndAlso el.AllowFP()
        If dg Is DataGridViewPD AndAlso col = 12 Then Return el.useCPD
        If dg Is DataGridViewPD AndAlso (col = 7 OrElse col = 8) Then Return el.AllowAFDD()
        Return True
    End Function

    ' True when the cell shows "-" or "N/A".
    Private Shared Function IsNotApplicable(cell As DataGridViewCell) As Boolean
        Dim v As Object = cell.Value
        ' Empty or null cells count as applicable.
        If v Is Nothing OrElse IsDBNull(v) Then Return False
        Dim s As String = v.ToString().Trim()
        Return s = "-" OrElse s.Equals("N/A", StringComparison.OrdinalIgnoreCase)
    End Function

    ' The target rows of an edit on this row: when it's selected, all
    ' selected rows the header acts on, and always the row itself first
    ' when it isn't among them.
    Private Function RowsFor(dg As DataGridView, rowIndex As Integer, col As Integer) As System.Collections.Generic.List(Of Integer)
        Dim rows As New System.Collections.Generic.List(Of Integer)
        ' Only a selected row spreads the edit to the other selected rows.
        If dg.Rows(rowIndex).Selected Then
            For Each r As DataGridViewRow In dg.SelectedRows
                If IsHeaderRow(dg, r.Index, col) Then rows.Add(r.Index)
            Next
            ' SelectedRows follows the order of selection, so the rows are sorted into grid order.
            rows.Sort()
        End If
        ' An unselected row edits only itself. E.g. with rows 7 and 2 selected, an edit on row 7
        ' gives [2, 7].
        If Not rows.Contains(rowIndex) Then rows.Insert(0, rowIndex)
        Return rows
    End Function

    ' Begins an edit: records the header edit or the target elements.
    Private Sub CellEdit_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
        Dim dg As DataGridView = CType(sender, DataGridView)
        ' Cleared before any cancel below, so a cancelled begin leaves no state from an earlier
        ' edit.
        _cellEditTargets = Nothing
        _headerEdit = Nothing
        Dim kind As CellEditKind = CellEditKindOf(dg, e.ColumnIndex)
        ' Edits are cancelled whenever the mode is off, whatever the column's ReadOnly flag says.
        If Not _cellEditOn OrElse e.RowIndex < 0 Then
            e.Cancel = True
            Exit Sub
        End If
        If kind = CellEditKind.HeaderNumber OrElse kind = CellEditKind.HeaderText Then
            If Not IsHeaderRow(dg, e.RowIndex, e.ColumnIndex) Then
                e.Cancel = True
                Exit Sub
            End If
            Dim c As DataGridViewCell = dg.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' Display keeps the shown object to restore at the end; StartText is the text the
            ' entry is compared with.
            _headerEdit = New HeaderEdit With {.Rows = RowsFor(dg, e.RowIndex, e.ColumnIndex), _
                                               .Display = c.Value, _
                                               .StartText = If(c.Value Is Nothing OrElse IsDBNull(c.Value), "", c.Value.ToString())}
            If dg Is DataGridViewConductor AndAlso e.ColumnIndex = 4 _
               AndAlso ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.USANEC Then
                Dim el As ElectricalOMCommon.element = TryCast(getElementFromRow(e.RowIndex, dg), ElectricalOMCommon.element)
                If el IsNot Nothing Then
                    ' the length starts in feet, e.g. "5 ft"
                    _headerEdit.Override = Math.Round(ElectricalOMCommon.USA_Functions.m2feet(el.length), 2) & " ft"
                    ' The start text becomes the feet text, so confirming it unchanged applies
                    ' nothing.
                    _headerEdit.StartText = _headerEdit.Override
                End If
            End If
        Else
            Dim el As ElectricalOMCommon.element = TryCast(getElementFromRow(e.RowIndex, dg), ElectricalOMCommon.element)
            If Not CellEditApplies(kind, el) Then
                e.Cancel = True
                Exit Sub
            End If
            ' when the row is selected, the edit goes to the other selected rows as well
            _cellEditTargets = New System.Collections.Generic.List(Of ElectricalOMCommon.element) From {el}
            If dg.Rows(e.RowIndex).Selected Then
                For Each row As DataGridViewRow In dg.SelectedRows.Cast(Of DataGridViewRow)().OrderBy(Function(o) o.Index)
                    Dim rowElement As ElectricalOMCommon.element = TryCast(getElementFromRow(row.Index, dg), ElectricalOMCommon.element)
                    ' Each element is added once, in row order. Selected rows the edit does not
                    ' apply to are skipped.
                    If CellEditApplies(kind, rowElement) AndAlso _cellEditTargets.Contains(rowElement) = False Then _cellEditTargets.Add(rowElement)
                Next
            End If
        End If
    End Sub

    ' A header edit with an override starts with the override text in the
    ' editing control (a conductor length starts as "5 ft").
    Private Sub CellEdit_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
        If _headerEdit IsNot Nothing AndAlso _headerEdit.Override IsNot Nothing AndAlso e.Control IsNot Nothing Then
            ' Replaces the formatted value the grid put into the editing control.
            e.Control.Text = _headerEdit.Override
        End If
    End Sub

    '=========================================================================
    ' Ends an edit: a header cell gets its shown value back and a changed
    ' entry is applied to the target rows; a changed element value is applied
    ' to the target elements.
    '=========================================================================

    Private Sub CellEdit_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
        Dim dg As DataGridView = CType(sender, DataGridView)
        ' The state is taken and cleared before any exit, so a later edit never sees this edit's
        ' rows or targets.
        Dim targets As List(Of element) = _cellEditTargets
        Dim edit As HeaderEdit = _headerEdit
        _cellEditTargets = Nothing
        _headerEdit = Nothing
        If e.RowIndex < 0 OrElse e.RowIndex >= dg.Rows.Count Then Exit Sub
        Dim kind As CellEditKind = CellEditKindOf(dg, e.ColumnIndex)
        Dim c As DataGridViewCell = dg.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Dim txt As String
        Dim old As Object = c.Value
        txt = If(old Is Nothing OrElse IsDBNull(old), "", old.ToString())
        ' A header cell gets back the value it showed before the edit ...
        If edit IsNot Nothing Then
            ' The typed text is never kept in the cell; the cell gets back the object it showed
            ' before the edit.
            c.Value = edit.Display
            Dim shown As String = If(edit.Display Is Nothing OrElse IsDBNull(edit.Display), "", edit.Display.ToString())
            ' ... and the entry is applied only when it differs from both the
            ' start text and the shown value
            If txt.Trim() <> edit.StartText.Trim() AndAlso txt.Trim() <> shown.Trim() Then
                ' Deferred until the grid has finished ending the edit, so its rows are not
                ' changed from inside this event.
                BeginInvoke(Sub() PressHeaderTyped(dg, e.ColumnIndex, kind, txt, edit.Rows))
            End If
            Exit Sub
        End If
        ' an element value is applied only when it differs
        If targets IsNot Nothing AndAlso IsKeptHere(kind) AndAlso txt <> CellEditValue(kind, targets(0)) Then
            BeginInvoke(Sub() ApplyCellEdit(kind, txt, targets))
        End If
    End Sub

    ' Handles a double click in cell edit mode. A header list cell opens its
    ' list on mouse up, a header number/text cell or an editable element cell
    ' begins the edit, other cells do nothing. False when cell edit is off.
    Private Function CellEditDoubleClick(dg As DataGridView, e As DataGridViewCellEventArgs) As Boolean
        If Not _cellEditOn Then Return False
        ' Row header clicks are taken as handled while the mode is on.
        If e.RowIndex < 0 Then Return True
        Select Case CellEditKindOf(dg, e.ColumnIndex)
            Case CellEditKind.HeaderList
                If IsHeaderRow(dg, e.RowIndex, e.ColumnIndex) Then
                    ' Stored as (column, row).
                    _listOnMouseUp = New Point(e.ColumnIndex, e.RowIndex)
                    _listOnMouseUpGrid = dg
                End If
            Case CellEditKind.HeaderNumber, CellEditKind.HeaderText
                ' begin the edit here unless the first click already did
                If IsHeaderRow(dg, e.RowIndex, e.ColumnIndex) AndAlso Not dg.IsCurrentCellInEditMode Then dg.BeginEdit(True)
            ' These kinds begin no edit, but the double click is still taken as handled.
            Case CellEditKind.None
            Case CellEditKind.HeaderLink
            Case CellEditKind.YesNo : ' one click switches
            Case CellEditKind.StatusLink
            Case Else
                ' Header kinds give False here, so only element cells begin an edit.
                If CellEditApplies(CellEditKindOf(dg, e.ColumnIndex), TryCast(getElementFromRow(e.RowIndex, dg), ElectricalOMCommon.element)) _
                   AndAlso Not dg.IsCurrentCellInEditMode Then dg.BeginEdit(True)
        End Select
        Return True
    End Function

    ' Keys in cell edit mode: Space switches a yes/no header cell, F2 or
    ' Alt+Down on a header list cell, F2 on a header link or status cell.
    Private Sub CellEdit_KeyDown(sender As Object, e As KeyEventArgs)
        Dim dg As DataGridView = CType(sender, DataGridView)
        ' While a cell is being edited, keys go to the editing control.
        If Not _cellEditOn OrElse dg.CurrentCell Is Nothing OrElse dg.IsCurrentCellInEditMode Then Exit Sub
        Dim row As Integer = dg.CurrentCell.RowIndex
        Dim col As Integer = dg.CurrentCell.ColumnIndex
        Dim kind As CellEditKind = CellEditKindOf(dg, col)
        ' A yes/no header cell's Space key switches
        If kind = CellEditKind.YesNo AndAlso e.KeyCode = Keys.Space AndAlso e.Modifiers = Keys.None _
           AndAlso IsHeaderRow(dg, row, col) Then
            e.Handled = True
            ' Keeps the grid from also acting on the Space key.
            e.SuppressKeyPress = True
            SetYesNo(dg, row, col, Not IsYes(dg, row, col))
            Exit Sub
        End If
        If kind = CellEditKind.HeaderList Then
            If e.KeyCode = Keys.F2 OrElse (e.KeyCode = Keys.Down AndAlso e.Alt) Then
                If IsHeaderRow(dg, row, col) Then
                    e.Handled = True
                    e.SuppressKeyPress = True
                    ' Deferred until the key event has finished.
                    BeginInvoke(Sub() OpenListBox(dg, row, col))
                    Exit Sub
                End If
            End If
        End If
        If kind = CellEditKind.HeaderLink AndAlso e.KeyCode = Keys.F2 AndAlso IsHeaderRow(dg, row, col) Then
            e.Handled = True
            e.SuppressKeyPress = True
            ' The rows are taken now, so a selection change before the deferred call does not
            ' alter them.
            Dim rows As List(Of Integer) = RowsFor(dg, row, col)
            BeginInvoke(Sub() PressHeader(dg, col, rows, Nothing, True))
            Exit Sub
        End If
        If kind = CellEditKind.StatusLink AndAlso e.KeyCode = Keys.F2 AndAlso IsStatusRow(dg, row) Then
            e.Handled = True
            e.SuppressKeyPress = True
            ' The rows are taken now, before the deferred call.
            Dim rows As List(Of Integer) = RowsFor(dg, row, col)
            BeginInvoke(Sub() OpenStatusMenu(dg, row, col, rows))
        End If
    End Sub

    ' A yes/no header cell: a typed Y/N switches too (case not sensitive).
    Private Sub CellEdit_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim dg As DataGridView = CType(sender, DataGridView)
        If Not _cellEditOn OrElse dg.CurrentCell Is Nothing OrElse dg.IsCurrentCellInEditMode Then Exit Sub
        Dim row As Integer = dg.CurrentCell.RowIndex
        Dim col As Integer = dg.CurrentCell.ColumnIndex
        If CellEditKindOf(dg, col) <> CellEditKind.YesNo OrElse Not IsHeaderRow(dg, row, col) Then Exit Sub
        ' Lower case "y" and "n" count as well; other keys pass through.
        Select Case Char.ToUpperInvariant(e.KeyChar)
            Case "Y"c : e.Handled = True : SetYesNo(dg, row, col, True)
            Case "N"c : e.Handled = True : SetYesNo(dg, row, col, False)
        End Select
    End Sub

    ' True when the cell shows "Yes" or "Active".
    Private Shared Function IsYes(dg As DataGridView, row As Integer, col As Integer) As Boolean
        Dim v As Object = dg.Rows(row).Cells(col).Value
        Dim s As String = If(v Is Nothing OrElse IsDBNull(v), "", v.ToString().Trim())
        ' Only "Yes" and "Active" count as yes; "No", "Off" and any other text count as no.
        Return s = "Yes" OrElse s = "Active"
    End Function

    ' True when the cell shows a yes/no value.
    Private Shared Function HasYesNo(dg As DataGridView, row As Integer, col As Integer) As Boolean
        Dim v As Object = dg.Rows(row).Cells(col).Value
        Dim s As String = If(v Is Nothing OrElse IsDBNull(v), "", v.ToString().Trim())
        ' Cells with other text are neither drawn as a checkbox nor switched by a click.
        Return s = "Yes" OrElse s = "No" OrElse s = "Active" OrElse s = "Off"
    End Function

    ' The checkbox rectangle centred in the cell rectangle; the glyph size is cached.
    Private Function CheckBoxBounds(cell As Rectangle) As Rectangle
        ' The glyph size is measured once and then reused.
        If _checkBoxSize.IsEmpty Then
            Using g As Graphics = CreateGraphics()
                _checkBoxSize = CheckBoxRenderer.GetGlyphSize(g, CheckBoxState.UncheckedNormal)
            End Using
            ' Fallback when the renderer reports no size.
            If _checkBoxSize.IsEmpty Then _checkBoxSize = New Size(13, 13)
        End If
        ' Integer division centres the box. E.g. a 100x22 cell and a 13x13 glyph give an offset of
        ' (43, 4).
        Return New Rectangle(cell.X + (cell.Width - _checkBoxSize.Width) \ 2, _
                             cell.Y + (cell.Height - _checkBoxSize.Height) \ 2, _
                             _checkBoxSize.Width, _checkBoxSize.Height)
    End Function

    ' Paints a Yes/No header cell as a checkbox in the middle of the cell.
    Private Sub YesNo_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If Not _cellEditOn OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim dg As DataGridView = CType(sender, DataGridView)
        If CellEditKindOf(dg, e.ColumnIndex) <> CellEditKind.YesNo _
           OrElse Not HasYesNo(dg, e.RowIndex, e.ColumnIndex) OrElse Not IsHeaderRow(dg, e.RowIndex, e.ColumnIndex) Then Exit Sub
        ' Everything but the text is painted, so background, borders and selection stay as usual.
        e.Paint(e.ClipBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
        Dim b As Rectangle = CheckBoxBounds(e.CellBounds)
        CheckBoxRenderer.DrawCheckBox(e.Graphics, b.Location, If(IsYes(dg, e.RowIndex, e.ColumnIndex), CheckBoxState.CheckedNormal, CheckBoxState.UncheckedNormal))
        ' Stops the grid from painting the cell again over the checkbox.
        e.Handled = True
    End Sub

    ' A left click on the checkbox of a Yes/No header cell, without Shift or
    ' Ctrl, switches the value of the clicked rows; a second click on the
    ' same cell within the double click time is ignored.
    Private Sub YesNo_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        ' Clicks with Shift or Ctrl are left to row selection.
        If Not _cellEditOn OrElse e.Button <> MouseButtons.Left OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 _
           OrElse (ModifierKeys And (Keys.Shift Or Keys.Control)) <> 0 Then Exit Sub
        Dim dg As DataGridView = CType(sender, DataGridView)
        If CellEditKindOf(dg, e.ColumnIndex) <> CellEditKind.YesNo OrElse Not HasYesNo(dg, e.RowIndex, e.ColumnIndex) _
           OrElse Not IsHeaderRow(dg, e.RowIndex, e.ColumnIndex) Then Exit Sub
        ' e.Location is relative to the cell, so the box is worked out at the cell origin.
        Dim r As Rectangle = dg.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
        Dim box As Rectangle = CheckBoxBounds(New Rectangle(0, 0, r.Width, r.Height))
        ' Adds 3 pixels of slack on every side, e.g. a 13x13 box accepts clicks within 19x19.
        box.Inflate(3, 3)
        ' The second click of a double click on the same cell is ignored, so the value does not
        ' switch twice.
        If box.Contains(e.Location) _
           AndAlso Not (New Point(e.ColumnIndex, e.RowIndex) = _lastBoxCell AndAlso (DateTime.Now - _lastBoxClick).TotalMilliseconds < SystemInformation.DoubleClickTime) Then
            _lastBoxCell = New Point(e.ColumnIndex, e.RowIndex)
            _lastBoxClick = DateTime.Now
            Dim row As Integer = e.RowIndex
            Dim col As Integer = e.ColumnIndex
            ' The clicked row's value decides the new value, and every target row gets that same
            ' value; the rows are not each switched.
            Dim value As Boolean = Not IsYes(dg, row, col)
            Dim rows As List(Of Integer) = ClickRowsFor(dg, row, col)
            BeginInvoke(Sub() PressHeader(dg, col, rows, Nothing, value))
        End If
    End Sub

    ' True when the per phase load of the board, as current over three
    ' phases at the board's phase voltage, stays within 10,000,000.
    Private Shared Function BoardPredefinedLoadFits(d As db, kvaPerPhase As Double) As Boolean
        ' Math.Max keeps zero or negative volts from dividing by zero. E.g. 10 kVA per phase at
        ' 230 V gives 10*3*1000/230, about 130.4, which fits.
        Return kvaPerPhase * 3 * 1000 / Math.Max(1, d.VoltsPhase) <= 10000000.0
    End Function

    ' Sets the Yes/No header cell of the target rows to the value.
    Private Sub SetYesNo(dg As DataGridView, row As Integer, col As Integer, value As Boolean)
        ' Uses RowsFor, while a mouse click uses ClickRowsFor.
        PressHeader(dg, col, RowsFor(dg, row, col), Nothing, value)
    End Sub

    ' Applies the typed value of a header number or text cell to the target rows.
    Private Sub PressHeaderTyped(dg As DataGridView, col As Integer, kind As CellEditKind, text As String, rows As List(Of Integer))
        ' Text header entries keep the trimmed text.
        Dim cell As New CellAnswer With {.Text = text.Trim()}
        If kind = CellEditKind.HeaderNumber Then
            ' The number is taken from the untrimmed text.
            cell.Text = TypedNumber(text)
            ' A conductor length typed with "m" (and not "ft") is taken in metres.
            If dg Is DataGridViewConductor AndAlso col = 4 Then
                Dim t As String = text.ToLowerInvariant()
                ' "12m" and "12 m" are metres; "12 mm", "12 ft" and a bare "12" are not.
                cell.Metres = Not t.Contains("ft") AndAlso Regex.IsMatch(t, "\d\s*m\b")
            End If
        End If
        PressHeader(dg, col, rows, cell, False)
    End Sub

End Class
