''' <summary>The order of the BOQ export items - section, category, then item.</summary>
Friend Class BoqOrderDialog
    Inherits Form

    ''' <summary>
    ''' Working copy of the order; grid row i always shows _rows(i), because _fill adds one grid row
    ''' per item in list order, so every grid index can be used directly as an index into this list.
    ''' </summary>
    Private ReadOnly _rows As List(Of BoqOrderedItem)
    Private ReadOnly _grid As New DataGridView()
    Private ReadOnly _category As New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDown}
    ''' <summary>
    ''' True while _fill rebuilds the grid, so the SelectionChanged handler does not overwrite the
    ''' category box with a half-built selection.
    ''' </summary>
    Private _filling As Boolean
    ''' <summary>
    ''' The saved order the dialog started from; SavedOrder merges the current rows over it, and
    ''' Import replaces it with a merge that includes the file.
    ''' </summary>
    Private _base As List(Of BoqSavedOrderEntry)
    ''' <summary>
    ''' Bold font for the first row of each category run; created once from the grid font on the
    ''' first fill and disposed with the form.
    ''' </summary>
    Private _bold As Font

    ''' <summary>The saved order merged with the edits made in the dialog.</summary>
    Public ReadOnly Property SavedOrder As List(Of BoqSavedOrderEntry)
        Get
            ' Computed on each read, so it reflects the edits made up to that moment; Export reads
            ' it too.
            Return BoqOrder.Merge(_base, _rows)
        End Get
    End Property

    Public Sub New(ordered As List(Of BoqOrderedItem), saved As List(Of BoqSavedOrderEntry))
        ' Each item is copied into a new BoqOrderedItem, so changing Category in the dialog does
        ' not touch the objects in the caller's list, which stay as they were if the dialog is
        ' cancelled.
        _rows = ordered.Select(Function(o) New BoqOrderedItem() With {.Item = o.Item, .Category = o.Category}).ToList()
        ' Kept as a separate list so that reassigning or merging _base never works on the caller's
        ' list object.
        _base = New List(Of BoqSavedOrderEntry)(saved)

        Me.Text = "BOQ export - order of the items"
        Me.Icon = Functions._MainForm.Icon
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' Coordinates below are in 96 DPI units; with Dpi scaling the form and its controls are
        ' scaled to the screen.
        Me.AutoScaleDimensions = New SizeF(96, 96)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.ClientSize = New Size(900, 600)
        Me.MinimumSize = New Size(700, 400)

        _grid.SetBounds(12, 12, 730, 498)
        _grid.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        _grid.AllowUserToAddRows = False
        _grid.AllowUserToDeleteRows = False
        _grid.AllowUserToResizeRows = False
        _grid.AllowUserToOrderColumns = False
        ' Cells cannot be edited; every change to the order goes through the buttons, which edit
        ' _rows and then refill the grid.
        _grid.ReadOnly = True
        _grid.RowHeadersVisible = False
        _grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        _grid.MultiSelect = True
        _grid.BackgroundColor = SystemColors.Window
        _grid.Columns.Add("Category", "Category")
        _grid.Columns.Add("Description", "Description")
        _grid.Columns.Add("PartNo", "Part No.")
        _grid.Columns.Add("Section", "BOQ section")
        _grid.Columns.Add("Size", "Size")
        _grid.Columns(0).Width = 150
        _grid.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        _grid.Columns(2).Width = 120
        _grid.Columns(3).Width = 140
        _grid.Columns(4).Width = 60
        For Each col As DataGridViewColumn In _grid.Columns
            ' Header clicks must not sort the grid, because a sorted grid would no longer match
            ' _rows index for index, and every handler relies on that match.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next col
        Me.Controls.Add(_grid)

        'move buttons on the right of the grid
        Const X As Integer = 752
        Const W As Integer = 136
        ' Buttons of one pair are 32 apart and groups are 46 apart; after the two-line button of
        ' height 40 the step is 54 so the gap stays the same.
        Dim Y As Integer = 12
        Dim BtnUp As Button = _button("Up", X, Y, W)
        Y += 32
        Dim BtnDown As Button = _button("Down", X, Y, W)
        Y += 46
        Dim BtnCategoryUp As Button = _button("Category up", X, Y, W)
        Y += 32
        Dim BtnCategoryDown As Button = _button("Category down", X, Y, W)
        Y += 46
        Dim BtnSortBySize As Button = _button("Sort category by size", X, Y, W)
        Y += 32
        Dim BtnSortByDescription As Button = _button("Sort category by" & ControlChars.CrLf & "description", X, Y, W, 40)
        Y += 54
        Dim BtnReset As Button = _button("Reset all", X, Y, W)
        For Each b As Button In {BtnUp, BtnDown, BtnCategoryUp, BtnCategoryDown, BtnSortBySize, BtnSortByDescription, BtnReset}
            b.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Next b

        'move selected rows to another category
        Dim LblCategory As New Label() With {.Text = "Move to category:", .AutoSize = True, .Location = New Point(12, 526), .Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles)}
        Me.Controls.Add(LblCategory)
        _category.SetBounds(124, 522, 220, 23)
        _category.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles)
        Me.Controls.Add(_category)
        Dim BtnMove As Button = _button("Move", 352, 521, 80)
        BtnMove.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles)

        'copy the order between projects
        Dim BtnImport As Button = _button("Import...", 12, 561, 88)
        Dim BtnExport As Button = _button("Export...", 106, 561, 88)
        BtnImport.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles)
        BtnExport.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles)
        AddHandler BtnImport.Click, AddressOf _import
        AddHandler BtnExport.Click, AddressOf _export

        Dim BtnOK As New Button() With {.Text = "OK", .Size = New Size(88, 27), .Location = New Point(706, 561), .Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Right, AnchorStyles), .DialogResult = DialogResult.OK}
        Dim BtnCancel As New Button() With {.Text = "Cancel", .Size = New Size(88, 27), .Location = New Point(800, 561), .Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Right, AnchorStyles), .DialogResult = DialogResult.Cancel}
        Me.Controls.Add(BtnOK)
        Me.Controls.Add(BtnCancel)
        Me.AcceptButton = BtnOK
        Me.CancelButton = BtnCancel

        ' Up and down pass the direction as -1 or 1, which _move_rows and _move_category add to
        ' indices.
        AddHandler BtnUp.Click, Sub() _move_rows(-1)
        AddHandler BtnDown.Click, Sub() _move_rows(1)
        AddHandler BtnCategoryUp.Click, Sub() _move_category(-1)
        AddHandler BtnCategoryDown.Click, Sub() _move_category(1)
        AddHandler BtnSortBySize.Click, Sub() _sort_category(AddressOf BoqOrder.AutoCompare)
        ' Items are ordered by natural comparison of the description, and only items with equal
        ' descriptions are ordered by part number.
        AddHandler BtnSortByDescription.Click, Sub() _sort_category(Function(a, b) If(BoqOrder.NaturalCompare(a.Description, b.Description) <> 0, BoqOrder.NaturalCompare(a.Description, b.Description), BoqOrder.NaturalCompare(a.PartNo, b.PartNo)))
        AddHandler BtnReset.Click, AddressOf _reset
        AddHandler BtnMove.Click, AddressOf _move_to_category
        ' Fills the category box with the category of the current row, so Move starts from the
        ' category the user is looking at.
        AddHandler _grid.SelectionChanged, Sub()
                                               If Not _filling AndAlso _grid.CurrentRow IsNot Nothing Then _category.Text = _rows(_grid.CurrentRow.Index).Category
                                           End Sub

        AddHandler Me.Disposed, Sub()
                                    If _bold IsNot Nothing Then _bold.Dispose()
                                End Sub

        ' First fill with nothing selected; this also loads the category list.
        _fill(New List(Of BoqOrderedItem)())
    End Sub

    ''' <summary>
    ''' Adds the button to the form; height defaults to 27, the height of the single-line buttons.
    ''' </summary>
    Private Function _button(text As String, x As Integer, y As Integer, w As Integer, Optional h As Integer = 27) As Button
        Dim b As New Button() With {.Text = text, .Location = New Point(x, y), .Size = New Size(w, h)}
        Me.Controls.Add(b)
        Return b
    End Function

    ''' <summary>The selected rows, or the current one if nothing is selected.</summary>
    Private Function _selected() As List(Of BoqOrderedItem)
        Dim res As New List(Of BoqOrderedItem)()
        ' SelectedRows is not guaranteed to be in row order, so callers that need the order sort
        ' by index themselves; selected(0) is simply the first one returned.
        For Each row As DataGridViewRow In _grid.SelectedRows
            res.Add(_rows(row.Index))
        Next row
        If res.Count = 0 AndAlso _grid.CurrentRow IsNot Nothing Then res.Add(_rows(_grid.CurrentRow.Index))
        Return res
    End Function

    Private Function _size_text(it As BoqExportItem) As String
        ' A zero size is shown blank; otherwise at most two decimals, e.g. 2.5 shows as 2.5, 16 as
        ' 16 and 1.234 as 1.23.
        Return If(it.SortSize = 0, "", it.SortSize.ToString("0.##"))
    End Function

    ''' <summary>Refills the grid; the selection and the scroll position are restored.</summary>
    Private Sub _fill(selected As List(Of BoqOrderedItem))
        _filling = True
        Try
            ' Read before Clear, which drops the scroll position; restored at the end of the fill.
            Dim first_displayed As Integer = _grid.FirstDisplayedScrollingRowIndex
            _grid.Rows.Clear()
            Dim prev As String = Nothing
            For Each o As BoqOrderedItem In _rows
                ' The category text appears only on the first row of a run of equal categories
                ' (compared case-sensitively here), so the column reads as group headings; later
                ' rows of the run get an empty cell.
                Dim r As Integer = _grid.Rows.Add(New Object() {If(String.Equals(o.Category, prev, StringComparison.Ordinal), "", o.Category), o.Item.Description, o.Item.PartNo, o.Item.Section, _size_text(o.Item)})
                If _bold Is Nothing Then _bold = New Font(_grid.Font, FontStyle.Bold)
                If Not String.Equals(o.Category, prev, StringComparison.Ordinal) Then _grid.Rows(r).Cells(0).Style.Font = _bold
                prev = o.Category
            Next o

            _category.Items.Clear()
            ' One entry per category, ignoring case; the first spelling met in row order is the
            ' one listed.
            For Each cat As String In _rows.Select(Function(o) o.Category).Distinct(StringComparer.OrdinalIgnoreCase)
                _category.Items.Add(cat)
            Next cat

            _grid.ClearSelection()
            Dim current As Integer = -1
            For i As Integer = 0 To _rows.Count - 1
                ' Rows are re-selected by item, not by index, so the selection follows items to
                ' their new places after a move or sort.
                If selected.Contains(_rows(i)) Then
                    _grid.Rows(i).Selected = True
                    If current < 0 Then current = i
                End If
            Next i
            If current >= 0 Then
                ' Setting the current cell moves the current row to the first selected item, and
                ' can reset the selection, so the loop below applies it again.
                _grid.CurrentCell = _grid.Rows(current).Cells(1)
                For i As Integer = 0 To _rows.Count - 1
                    _grid.Rows(i).Selected = selected.Contains(_rows(i))
                Next i
            End If
            ' The old scroll position is kept when it still exists, so the view does not jump
            ' after each move.
            If first_displayed >= 0 AndAlso first_displayed < _grid.Rows.Count Then _grid.FirstDisplayedScrollingRowIndex = first_displayed
            ' If the first selected row is now out of view, for example after a category move, the
            ' grid scrolls to it.
            If current >= 0 AndAlso Not _grid.Rows(current).Displayed Then _grid.FirstDisplayedScrollingRowIndex = current
        Finally
            _filling = False
        End Try
        ' Done after _filling is cleared because the SelectionChanged handler skipped this while
        ' the grid was being filled.
        If _grid.CurrentRow IsNot Nothing Then _category.Text = _rows(_grid.CurrentRow.Index).Category
    End Sub

#Region "Editing the order"

    ''' <summary>Shifts the selected rows one up or down within their category.</summary>
    Private Sub _move_rows(direction As Integer)
        Dim selected As List(Of BoqOrderedItem) = _selected()
        If selected.Count = 0 Then Return
        ' Rows are ordered so that the one furthest in the move direction goes first; for down
        ' with rows 3 and 4, row 4 swaps with 5 first, then row 3 swaps into the place row 4 left.
        Dim indices As List(Of Integer) = selected.Select(Function(o) _rows.IndexOf(o)).OrderBy(Function(i) i * direction).ToList()
        indices.Reverse()
        For Each i As Integer In indices
            Dim j As Integer = i + direction
            ' A row moves only if its neighbour exists, is not selected and has the same category
            ' ignoring case; so rows never leave their category, and a selected block at the edge
            ' stays together, e.g. rows 0 and 1 moving up both stay.
            If j >= 0 AndAlso j < _rows.Count AndAlso Not selected.Contains(_rows(j)) AndAlso String.Equals(_rows(j).Category, _rows(i).Category, StringComparison.OrdinalIgnoreCase) Then
                Dim tmp As BoqOrderedItem = _rows(i)
                _rows(i) = _rows(j)
                _rows(j) = tmp
            End If
        Next i
        _fill(selected)
    End Sub

    ''' <summary>The start and the length of the run of rows of one category.</summary>
    Private Function _category_block(category As String, ByRef start As Integer) As Integer
        ' Start is the first row of the category, ignoring case; only that first contiguous run is
        ' counted, so rows of the same category further down are not part of the block.
        start = _rows.FindIndex(Function(o) String.Equals(o.Category, category, StringComparison.OrdinalIgnoreCase))
        If start < 0 Then Return 0
        Dim length As Integer = 0
        While start + length < _rows.Count AndAlso String.Equals(_rows(start + length).Category, category, StringComparison.OrdinalIgnoreCase)
            length += 1
        End While
        Return length
    End Function

    ''' <summary>Shifts the category of the selection one up or down; the category goes past an other category as a whole.</summary>
    Private Sub _move_category(direction As Integer)
        Dim selected As List(Of BoqOrderedItem) = _selected()
        If selected.Count = 0 Then Return
        ' Only the category of the first selected item moves, even when the selection spans
        ' several categories.
        Dim category As String = selected(0).Category
        Dim start As Integer
        Dim length As Integer = _category_block(category, start)
        If length = 0 Then Return
        Dim moved As List(Of BoqOrderedItem) = _rows.GetRange(start, length)
        If direction < 0 Then
            If start = 0 Then Return
            Dim prev_start As Integer
            ' Start of the block just above; since it lies before the moved block, removing the
            ' moved rows does not shift it. Example: A at 0-1, B at 2-4; moving B up removes rows
            ' 2-4 and inserts them at 0, giving B B B A A.
            _category_block(_rows(start - 1).Category, prev_start)
            _rows.RemoveRange(start, length)
            _rows.InsertRange(prev_start, moved)
        Else
            If start + length >= _rows.Count Then Return
            Dim next_start As Integer
            Dim next_length As Integer = _category_block(_rows(start + length).Category, next_start)
            _rows.RemoveRange(start, length)
            ' After removal the next block starts at start, so inserting at start + next_length
            ' puts the moved block right after it. Example: B at 0-2, C at 3-4; removing B gives C
            ' C, inserting at 0 + 2 gives C C B B B.
            _rows.InsertRange(start + next_length, moved)
        End If
        _fill(selected)
    End Sub

    ''' <summary>Sorts the category of the selection; compare is the comparison of two items of the same category.</summary>
    Private Sub _sort_category(compare As Comparison(Of BoqExportItem))
        Dim selected As List(Of BoqOrderedItem) = _selected()
        If selected.Count = 0 Then Return
        Dim start As Integer
        Dim length As Integer = _category_block(selected(0).Category, start)
        If length = 0 Then Return
        Dim moved As List(Of BoqOrderedItem) = _rows.GetRange(start, length)
        ' The comparison gets the export items, not the ordered rows, so the same Comparison can
        ' be used for both sort buttons.
        moved.Sort(Function(a, b) compare(a.Item, b.Item))
        _rows.RemoveRange(start, length)
        _rows.InsertRange(start, moved)
        _fill(selected)
    End Sub

    ''' <summary>Puts the selected items into the given category.</summary>
    Private Sub _move_to_category(sender As Object, e As EventArgs)
        Dim selected As List(Of BoqOrderedItem) = _selected()
        If selected.Count = 0 Then Return
        Dim category As String = _category.Text.Trim()
        If category = "" Then Return
        ' If rows outside the selection already use this category ignoring case, their spelling is
        ' taken, so typing cable joins an existing Cable block; selected rows are left out so a
        ' category can be respelled when all its rows are moved.
        Dim same As BoqOrderedItem = _rows.FirstOrDefault(Function(o) String.Equals(o.Category, category, StringComparison.OrdinalIgnoreCase) AndAlso Not selected.Contains(o))
        If same IsNot Nothing Then category = same.Category
        ' Sorted by current position so the moved items keep their relative order in the new
        ' category.
        Dim moved As List(Of BoqOrderedItem) = selected.OrderBy(Function(o) _rows.IndexOf(o)).ToList()
        For Each o As BoqOrderedItem In moved
            ' Items are removed before the target block is looked up, so their old place does not
            ' count as part of that block.
            _rows.Remove(o)
            o.Category = category
        Next o
        Dim start As Integer
        Dim length As Integer = _category_block(category, start)
        ' A new category is appended at the end; an existing one gets the items after its last
        ' row.
        If length = 0 Then _rows.AddRange(moved) Else _rows.InsertRange(start + length, moved)
        ' The moved items stay selected after the refill.
        _fill(moved)
    End Sub

#End Region

#Region "Importing and exporting the order"

    ''' <summary>Saves the order and categories for an other project; read it back with Import.</summary>
    Private Sub _export(sender As Object, e As EventArgs)
        Using dlg As New SaveFileDialog() With {.Title = "Export the BOQ order", .Filter = "BOQ order (*.xml)|*.xml", .FileName = "BOQ order.xml", .OverwritePrompt = True}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Try
                ' Read once so the file and the count in the message come from the same merge.
                Dim saved As List(Of BoqSavedOrderEntry) = Me.SavedOrder
                BoqExportSettings.ExportOrder(saved, dlg.FileName)
                MessageBox.Show(Me, "The order of " & saved.Count & " items was exported to" & ControlChars.CrLf & dlg.FileName, "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(Me, "The file could not be written: " & ex.Message, "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    ''' <summary>Reads the order and categories from a file written by Export. Still use the OK button of the dialog to keep it.</summary>
    Private Sub _import(sender As Object, e As EventArgs)
        Dim saved As List(Of BoqSavedOrderEntry) = Nothing
        Dim FileName As String
        Using dlg As New OpenFileDialog() With {.Title = "Import a BOQ order", .Filter = "BOQ order (*.xml)|*.xml"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            FileName = dlg.FileName
            Try
                saved = BoqExportSettings.ImportOrder(FileName)
            Catch ex As Exception
                MessageBox.Show(Me, "The file could not be read: " & ex.Message, "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
        End Using
        ' ImportOrder can return Nothing for a file without an order, which is reported here apart
        ' from read errors.
        If saved Is Nothing Then
            MessageBox.Show(Me, "There is no BOQ order in" & ControlChars.CrLf & FileName, "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If MessageBox.Show(Me, "Replace the order and categories with those of" & ControlChars.CrLf & FileName & "?" & ControlChars.CrLf & ControlChars.CrLf & "Items not in the file keep their place. The order is kept when you press OK.", "BOQ export", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        ' The current edits are merged into _base first and the file is merged on top, so the file
        ' wins where it has an entry and items not in the file keep the place set in the dialog.
        _base = BoqOrder.Merge(BoqOrder.Merge(_base, _rows), saved)
        ' The current items are reordered by the new base; nothing is selected afterwards because
        ' the rows may have moved anywhere.
        Dim ordered As List(Of BoqOrderedItem) = BoqOrder.Apply(_rows.Select(Function(o) o.Item).ToList(), _base)
        _rows.Clear()
        _rows.AddRange(ordered)
        _fill(New List(Of BoqOrderedItem)())
    End Sub

    ''' <summary>Puts every item back on its own place - the BOQ section with the size order.</summary>
    Private Sub _reset(sender As Object, e As EventArgs)
        If MessageBox.Show(Me, "Put every item back in its BOQ section, in the order by size?" & ControlChars.CrLf & "The order and categories set here are lost.", "BOQ export", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        ' Applying an empty saved order puts every item in its default place; _base is not changed
        ' here.
        Dim ordered As List(Of BoqOrderedItem) = BoqOrder.Apply(_rows.Select(Function(o) o.Item), New List(Of BoqSavedOrderEntry)())
        _rows.Clear()
        _rows.AddRange(ordered)
        _fill(New List(Of BoqOrderedItem)())
    End Sub

#End Region

End Class
