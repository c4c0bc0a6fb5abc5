''' <summary>
''' A report-selection dialog: the user picks boards and schematic pages in checked lists, circuits
''' in a designer grid and in a selectivity grid built at run time, plus Bill of Quantities, general
''' and watermark options. Rows are added through AddCircuitRow, which keeps each element in
''' CircuitsDic under the key held in cell 0, while cell 1 holds the row's checked state. Toolbar
''' and context-menu commands find their target grid through GridOf and rewrite cell 1 of visible
''' rows only. Filter strips hide grid rows or rebuild list items, and the list filters are cleared
''' on closing and around saving so the full lists are what gets read. Load reads
''' ShowSelectivityPage, SaveSelections, ClearSavedSelections and HasSavedSelections, so these take
''' effect only when set before the form loads; footer and BoQ choices are written to the registry
''' once IsLoad is True.
''' </summary>
Public Class DB_SelectionForReport
    Public selectedElement As ElectricalOMCommon.element
    Friend WithEvents TabPageSelectivity As TabPage
    Friend WithEvents DataGridViewSelectivity As DataGridView
    Friend WithEvents ToolStripSelectivity As ToolStrip
    ''' <summary>
    ''' Selectivity grid rows by element key, mirroring RowsDic for the circuit grid; filled only
    ''' for elements that pass HasSelectivityDevice.
    ''' </summary>
    Friend SelectivityRowsDic As New Dictionary(Of String, DataGridViewRow)
    Friend ShowSelectivityPage As Boolean
    ''' <summary>
    ''' When set, every element anywhere beneath this one counts as having a selectivity device (see
    ''' HasSelectivityDevice).
    ''' </summary>
    Friend SingleDeviceInProject As ElectricalOMCommon.element
    ''' <summary>
    ''' When Nothing, the save drop-down is hidden at Load and the save click does nothing;
    ''' otherwise it is invoked with the list filters cleared.
    ''' </summary>
    Friend SaveSelections As Action
    Friend ClearSavedSelections As Action
    ''' <summary>
    ''' Drives whether the clear item starts enabled at Load; set to True after a save and to False
    ''' after a clear.
    ''' </summary>
    Friend HasSavedSelections As Boolean
    Private ToolStripDropDownSaveSelections As ToolStripDropDownButton
    Private WithEvents ButtonSaveSelections As ToolStripMenuItem
    Private WithEvents ButtonClearSavedSelections As ToolStripMenuItem

    Public Sub New()
        InitializeComponent()
        ' The form can shrink to four fifths of its designed client area, e.g. an 800x600 client
        ' gives a 640x480 minimum client plus the frame.
        MinimumSize = SizeFromClientSize(New Size(ClientSize.Width * 4 \ 5, ClientSize.Height * 4 \ 5))

        ' These tags are what ToolStripButton2_Click compares against, and BuildSelectivityPage
        ' copies them onto its own menu items, so they must be set before it runs.
        AllBoardsToolStripMenuItem.Tag = "all"
        SwitchboardsToolStripMenuItem.Tag = "switchboards"
        DistributionBoardsToolStripMenuItem.Tag = "boards"
        ' The column order is set before BuildSelectivityPage, which copies each column's
        ' DisplayIndex, so both grids show the same order.
        FromCircuit.DisplayIndex = CircuitCircuit.DisplayIndex
        BuildSelectivityPage()

        ButtonSaveSelections = New ToolStripMenuItem("Save in project", My.Resources.save_small) With {.ImageTransparentColor = Color.Magenta}
        ButtonClearSavedSelections = New ToolStripMenuItem("Clear from project", My.Resources.undo_small) With {.ImageTransparentColor = Color.Magenta}
        ToolStripDropDownSaveSelections = New ToolStripDropDownButton("Save selections", My.Resources.save_small) With {.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText, .ImageTransparentColor = Color.Magenta, .Alignment = ToolStripItemAlignment.Right}
        ToolStripDropDownSaveSelections.DropDownItems.AddRange(New ToolStripItem() {ButtonSaveSelections, ButtonClearSavedSelections})
        ToolStripReportTree.Items.Add(ToolStripDropDownSaveSelections)

        ' The selectivity tab exists only after BuildSelectivityPage, so the filter strips are
        ' added after it.
        FilterBoards = New ListFilter(CheckedListBoxBoards)
        FilterPages = New ListFilter(CheckedListBoxSchematicPages)
        TextBoxFilterBoards = AddFilterStrip(TabPage1, Sub(text As String) FilterBoards.Apply(text))
        TextBoxFilterPages = AddFilterStrip(TabPage2, Sub(text As String) FilterPages.Apply(text))
        TextBoxFilterCircuits = AddFilterStrip(TabPageCircuits, Sub(text As String) FilterGrid(DataGridViewCircuits, text))
        TextBoxFilterSelectivity = AddFilterStrip(TabPageSelectivity, Sub(text As String) FilterGrid(DataGridViewSelectivity, text))
    End Sub

    ''' <summary>
    ''' Culture-aware substring test ignoring case and diacritics, so a filter "cafe" matches "Café
    ''' Board"; an empty filter matches everything, and otherwise empty text matches nothing.
    ''' </summary>
    Private Shared Function MatchesFilter(ByVal text As String, ByVal filter As String) As Boolean
        If String.IsNullOrEmpty(filter) Then Return True
        If String.IsNullOrEmpty(text) Then Return False
        Return Globalization.CultureInfo.CurrentCulture.CompareInfo.IndexOf(text, filter,
            Globalization.CompareOptions.IgnoreCase Or Globalization.CompareOptions.IgnoreNonSpace) >= 0
    End Function

    Private FilterBoards As ListFilter
    Private FilterPages As ListFilter
    Private TextBoxFilterBoards As ToolStripTextBox
    Private TextBoxFilterPages As ToolStripTextBox
    Private TextBoxFilterCircuits As ToolStripTextBox
    Private TextBoxFilterSelectivity As ToolStripTextBox

    ''' <summary>
    ''' Builds a "Filter:" strip docked at the top of the page and returns its text box; each edit
    ''' passes the trimmed text to apply, so clearing the box re-applies an empty filter.
    ''' </summary>
    Private Function AddFilterStrip(ByVal page As TabPage, ByVal apply As Action(Of String)) As ToolStripTextBox
        Dim textBox = New ToolStripTextBox With {.AutoSize = False, .Width = 300, .BorderStyle = BorderStyle.FixedSingle}
        Dim btnClear = New ToolStripButton("Clear") With {.DisplayStyle = ToolStripItemDisplayStyle.Text, .Enabled = False}

        AddHandler textBox.TextChanged, Sub()
                                            ' Clear is enabled by the untrimmed length, so a box
                                            ' holding only spaces can still be cleared while it
                                            ' filters as empty.
                                            btnClear.Enabled = textBox.Text.Length > 0
                                            apply(textBox.Text.Trim())
                                        End Sub

        AddHandler textBox.KeyDown, Sub(sender As Object, e As System.Windows.Forms.KeyEventArgs)
                                        ' Escape empties the box only when it has text, and the
                                        ' key press is suppressed so it goes no further.
                                        If e.KeyCode = Keys.Escape AndAlso textBox.Text.Length > 0 Then
                                            textBox.Text = ""
                                            e.SuppressKeyPress = True
                                        End If
                                    End Sub

        AddHandler btnClear.Click, Sub() textBox.Text = ""

        Dim strip = New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        strip.Items.AddRange(New ToolStripItem() {New ToolStripLabel("Filter:"), textBox, btnClear})
        page.Controls.Add(strip)
        Return textBox
    End Function

    ''' <summary>
    ''' Hides the rows of the grid with no visible text-box cell containing the filter; the
    ''' check-box column is never searched, and an empty filter shows every row.
    ''' </summary>
    Private Sub FilterGrid(ByVal grid As DataGridView, ByVal filter As String)
        ' Pending edits are committed first, and the current cell is cleared because the grid
        ' cannot hide the row that holds its current cell.
        grid.EndEdit()
        grid.SuspendLayout()
        Try
            grid.CurrentCell = Nothing
            For Each row As DataGridViewRow In grid.Rows
                Dim show = String.IsNullOrEmpty(filter)
                If Not show Then
                    For Each cell As DataGridViewCell In row.Cells
                        If cell.OwningColumn.Visible AndAlso TypeOf cell Is DataGridViewTextBoxCell Then
                            If MatchesFilter(CStr(If(cell.Value, "")), filter) Then show = True : Exit For
                        End If
                    Next
                End If
                ' Hidden rows are deselected so a selection never takes in rows out of view.
                If Not show Then row.Selected = False
                row.Visible = show
            Next
        Finally
            grid.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Emptying the boxes raises TextChanged, which applies an empty filter and puts every item
    ''' back; Restore also covers a snapshot still held when the text was already empty and no
    ''' change event fires.
    ''' </summary>
    Private Sub ClearListFilters()
        TextBoxFilterBoards.Text = ""
        TextBoxFilterPages.Text = ""
        FilterBoards.Restore()
        FilterPages.Restore()
    End Sub

    Private Sub DB_SelectionForReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The full board and page lists, with their checked states, are restored before the form
        ' closes so they can be read afterwards in full.
        ClearListFilters()
    End Sub

    Private Sub ButtonClearSavedSelections_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonClearSavedSelections.Click
        If ClearSavedSelections Is Nothing Then Return
        ' No is the default button; on Yes the delegate runs and the clear item is disabled until
        ' the next save.
        If MessageBox.Show(Me, "Clear the selections saved with the project? When it is opened again every board, schematic page and circuit is included. The selections made here are not changed.",
                           "Clear saved selections", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        ClearSavedSelections.Invoke()
        HasSavedSelections = False
        ButtonClearSavedSelections.Enabled = False
    End Sub

    ''' <summary>
    ''' Pushes an in-progress check-box edit in either grid into its cell, so reading cell 1 gives
    ''' what the user sees.
    ''' </summary>
    Friend Sub CommitCircuitEdits()
        DataGridViewCircuits.CommitEdit(DataGridViewDataErrorContexts.Commit)
        DataGridViewSelectivity.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub ButtonSaveSelections_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSaveSelections.Click
        If SaveSelections Is Nothing Then Return
        CommitCircuitEdits()
        ' The screen filters are presentation only; keep them out of the saved record
        Dim filterBoardsText = TextBoxFilterBoards.Text
        Dim filterPagesText = TextBoxFilterPages.Text
        ClearListFilters()
        SaveSelections.Invoke()
        TextBoxFilterBoards.Text = filterBoardsText
        TextBoxFilterPages.Text = filterPagesText
        HasSavedSelections = True
        ' Clearing is offered only when a clear delegate exists.
        ButtonClearSavedSelections.Enabled = (ClearSavedSelections IsNot Nothing)
        MessageBox.Show(Me, "The selections are saved with the project (it needs saving too). They are put back when it is opened; boards, circuits and pages added since are included.",
                        "Save selections", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Where the circuit is supplied from: the supply's text, else the description of the
    ''' parent element with the circuit's ways position when it has one.
    ''' </summary>
    Private Shared Function SuppliedFrom(ByVal el As ElectricalOMCommon.element) As String
        ' For a supply the supply's text is used; otherwise the parent is cast to element, e.g.
        ' parent "DB-1" with ways position "3" gives "DB-1 [3]".
        If TypeOf el.Parent Is ElectricalOMCommon.supply Then Return el.Parent.Text

        Dim name As String = DirectCast(el.Parent, ElectricalOMCommon.element).Description
        Dim position As String = ""
        ' Any exception while reading the ways position is swallowed and treated as no position,
        ' which leaves the bare description.
        Try
            position = el.WaysPosition
        Catch ex As Exception
        End Try
        If String.IsNullOrEmpty(position) Then Return name
        Return name & " [" & position & "]"
    End Function

    ''' <summary>
    ''' Builds the selectivity tab from clones of the circuit grid's columns, with a toolbar whose
    ''' buttons reuse the circuit toolbar's texts and Click handlers; GridOf sends those handlers to
    ''' this grid.
    ''' </summary>
    Private Sub BuildSelectivityPage()
        'copy all the elements from circuit grid properties with the same values
        Me.DataGridViewSelectivity = New DataGridView
        Me.DataGridViewSelectivity.Name = "DataGridViewSelectivity"
        Me.DataGridViewSelectivity.AllowUserToAddRows = False
        Me.DataGridViewSelectivity.AllowUserToDeleteRows = False
        Me.DataGridViewSelectivity.AllowUserToResizeColumns = False
        Me.DataGridViewSelectivity.AllowUserToResizeRows = False
        Me.DataGridViewSelectivity.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewSelectivity.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewSelectivity.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        ' The context menu is shared with the circuit grid; GridOf tells them apart by the menu's
        ' SourceControl.
        Me.DataGridViewSelectivity.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridViewSelectivity.Dock = DockStyle.Fill
        Me.DataGridViewSelectivity.RowHeadersVisible = False
        Me.DataGridViewSelectivity.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        For Each col_item As DataGridViewColumn In Me.DataGridViewCircuits.Columns
            Me.DataGridViewSelectivity.Columns.Add(DirectCast(col_item.Clone(), DataGridViewColumn))
        Next
        ' Display indices are set in a second pass, once every column exists, so each index is
        ' within range when assigned.
        For Each col_item As DataGridViewColumn In Me.DataGridViewCircuits.Columns
            Me.DataGridViewSelectivity.Columns(col_item.Name).DisplayIndex = col_item.DisplayIndex
        Next

        'copy toolstrip to diplay selection buttons 
        Me.ToolStripSelectivity = New ToolStrip
        Me.ToolStripSelectivity.Name = "ToolStripSelectivity"
        Me.ToolStripSelectivity.Dock = DockStyle.None
        Me.ToolStripSelectivity.GripStyle = ToolStripGripStyle.Hidden
        'add dropdown menu
        Dim DropDownButtonSelectivity = New ToolStripDropDownButton(Me.ToolStripDropDownButton1.Text)
        DropDownButtonSelectivity.DisplayStyle = ToolStripItemDisplayStyle.Text
        For Each Item As ToolStripMenuItem In {Me.AllBoardsToolStripMenuItem, Me.SwitchboardsToolStripMenuItem, Me.DistributionBoardsToolStripMenuItem}
            ' The copied Tag keeps the "all", "switchboards" or "boards" choice for
            ' ToolStripButton2_Click.
            Dim NewItem As New ToolStripMenuItem(Item.Text) With {.Tag = Item.Tag}
            AddHandler NewItem.Click, AddressOf ToolStripButton2_Click
            DropDownButtonSelectivity.DropDownItems.Add(NewItem)
        Next
        Dim ToolStripButtonFinal = New ToolStripButton(Me.ToolStripButton3.Text) With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
        AddHandler ToolStripButtonFinal.Click, AddressOf ToolStripButton3_Click
        Dim ToolStripButtonBoard = New ToolStripButton(Me.ToolStripButtonDBCircuits.Text) With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
        AddHandler ToolStripButtonBoard.Click, AddressOf ToolStripButtonDBCircuits_Click
        ToolStripSelectivity.Items.AddRange(New ToolStripItem() {DropDownButtonSelectivity, _
                                New ToolStripSeparator, _
                                ToolStripButtonFinal, _
                                New ToolStripSeparator, _
                                ToolStripButtonBoard})

        Dim SelectivityContainer = New ToolStripContainer With {.Dock = DockStyle.Fill}
        SelectivityContainer.ContentPanel.Controls.Add(Me.DataGridViewSelectivity)
        SelectivityContainer.TopToolStripPanel.Controls.Add(ToolStripSelectivity)
        Me.TabPageSelectivity = New TabPage With {.Name = "TabPageSelectivity",
                    .Text = "Selectivity Study Circuits", .Padding = New System.Windows.Forms.Padding(3),
                    .UseVisualStyleBackColor = True}
        Me.TabPageSelectivity.Controls.Add(SelectivityContainer)
        ' The tab goes directly after the circuits tab; Load removes it again when
        ' ShowSelectivityPage is False.
        Me.TabControl1.TabPages.Insert(Me.TabControl1.TabPages.IndexOf(Me.TabPageCircuits) + 1, Me.TabPageSelectivity)

    End Sub

    ''' <summary>
    ''' Returns the grid a command targets by climbing from the clicked item through its drop-downs
    ''' to the top-level strip, e.g. an item under the selectivity drop-down rises to
    ''' ToolStripSelectivity.
    ''' </summary>
    Private Function GridOf(ByVal sender As Object) As DataGridView
        Dim ds = TryCast(sender, ToolStripItem)?.Owner
        ' The shared context menu has no OwnerItem, so the climb stops at it and SourceControl
        ' decides the grid.
        While TypeOf ds Is ToolStripDropDown AndAlso DirectCast(ds, ToolStripDropDown).OwnerItem IsNot Nothing
            ds = DirectCast(ds, ToolStripDropDown).OwnerItem.Owner
        End While
        If ds Is Me.ContextMenuStrip1 AndAlso ContextMenuStrip1.SourceControl Is DataGridViewSelectivity Then Return DataGridViewSelectivity
        If ds Is ToolStripSelectivity Then Return DataGridViewSelectivity
        ' Every other sender, including one that is not a ToolStripItem, resolves to the circuit
        ' grid.
        Return DataGridViewCircuits
    End Function

    ''' <summary>
    ''' True when the element uses a CPD or RCD, reports a starting curve only, lies beneath
    ''' SingleDeviceInProject, or is a board with incomer short-circuit or earth settings.
    ''' </summary>
    Private Function HasSelectivityDevice(ByVal el As ElectricalOMCommon.element) As Boolean

        If el.useCPD OrElse el.use_rcd OrElse ReportDataSetFunctions.ReportsStartingCurveOnly(el) Then
            'If a switch fuse or mcb, rcd or rcbo is used in the circuit after the next db, include
            Return True
        End If

        If SingleDeviceInProject IsNot Nothing AndAlso _is_below(el, SingleDeviceInProject) Then
            Return True
        End If

        Dim db = TryCast(el, ElectricalOMCommon.db)
        If db IsNot Nothing Then
            If db.useIncomerSC OrElse db.useIncomerEarth Then Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The walk starts at el's parent, so an element is never below itself; it stops at the root
    ''' with False.
    ''' </summary>
    Private Shared Function _is_below(ByVal el As ElectricalOMCommon.element,
                                       ByVal above As ElectricalOMCommon.element) As Boolean
        Dim node As ElectricalOMCommon.Tree.TreeNode = el.Parent
        While node IsNot Nothing
            If node Is above Then Return True
            node = node.Parent
        End While
        Return False
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks everything on the active tab: visible rows of either grid, check boxes placed
    ''' directly on the BoQ or general options page, or every item of the boards list or, for any
    ''' other tab, the schematic pages list.
    ''' </summary>
    Private Sub ToolStripButtonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSelectAll.Click
        Dim ListCheckBox As CheckedListBox = Nothing
        If Me.TabControl1.SelectedTab Is Me.TabPage1 Then
            ListCheckBox = Me.CheckedListBoxBoards
        ElseIf Me.TabControl1.SelectedTab Is Me.TabPageCircuits Then
            For Each Item As DataGridViewRow In Me.DataGridViewCircuits.Rows
                If Item.Visible Then
                    ' Cell 1 is the check column in both grids, as laid out in AddCircuitRow.
                    Item.Cells(1).Value = True
                End If
            Next
        ElseIf Me.TabControl1.SelectedTab Is Me.TabPageSelectivity Then
            For Each Item As DataGridViewRow In Me.DataGridViewSelectivity.Rows
                If Item.Visible Then
                    Item.Cells(1).Value = True
                End If
            Next
        ElseIf Me.TabControl1.SelectedTab Is Me.TabPageBillofQuantities Then

            For Each control_item As Control In Me.TabPageBillofQuantities.Controls
                If TypeOf control_item Is CheckBox Then DirectCast(control_item, CheckBox).Checked = True
            Next

        ElseIf Me.TabControl1.SelectedTab Is Me.TabPageGeneralOptions Then

            For Each control_item As Control In Me.TabPageGeneralOptions.Controls
                If TypeOf control_item Is CheckBox Then DirectCast(control_item, CheckBox).Checked = True
            Next

        Else
            ListCheckBox = Me.CheckedListBoxSchematicPages
        End If
        ' While a list filter is active only matching items are in the list, so only those are
        ' checked; ListFilter keeps their new state on the next Apply.
        If ListCheckBox IsNot Nothing Then
            For i As Integer = 0 To ListCheckBox.Items.Count - 1
                ListCheckBox.SetItemChecked(i, True)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirror of ToolStripButtonSelectAll_Click that clears every check on the active tab; the
    ''' other commands use it through PerformClick to uncheck all first.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim ListCheckBox As CheckedListBox = Nothing
        If Me.TabControl1.SelectedTab Is Me.TabPage1 Then
            ListCheckBox = Me.CheckedListBoxBoards
        ElseIf Me.TabControl1.SelectedTab Is Me.TabPageCircuits Then
            For Each Item As DataGridViewRow In Me.DataGridViewCircuits.Rows
                If Item.Visible Then
                    Item.Cells(1).Value = False
                End If
            Next
        ElseIf Me.TabControl1.SelectedTab Is Me.TabPageSelectivity Then
            For Each Item As DataGridViewRow In Me.DataGridViewSelectivity.Rows
                If Item.Visible Then
                    Item.Cells(1).Value = False
                End If
            Next
        ElseIf Me.TabControl1.SelectedTab Is Me.TabPageBillofQuantities Then

            For Each control_item As Control In Me.TabPageBillofQuantities.Controls
                If TypeOf control_item Is CheckBox Then DirectCast(control_item, CheckBox).Checked = False
            Next

        ElseIf Me.TabControl1.SelectedTab Is Me.TabPageGeneralOptions Then

            For Each control_item As Control In Me.TabPageGeneralOptions.Controls
                If TypeOf control_item Is CheckBox Then DirectCast(control_item, CheckBox).Checked = False
            Next
        Else
            ListCheckBox = Me.CheckedListBoxSchematicPages
        End If

        If ListCheckBox IsNot Nothing Then
            For i As Integer = 0 To ListCheckBox.Items.Count - 1
                ListCheckBox.SetItemChecked(i, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' For the circuit description we added the discipline description in the
    ''' circuits' subboard level so return true in the case of a board
    ''' </summary>
    Public Function ContinueInList(ByVal el As ElectricalOMCommon.element)

        ' Only non-board elements whose kind is "1000" are kept out of the circuit grid; every
        ' board and every other kind passes.
        If Not TypeOf el Is ElectricalOMCommon.db AndAlso el.kind = "1000" Then
            Return False

        End If
        Return True

    End Function

    ''' <summary>
    ''' Element and circuit-grid row by element key; both are declared without New, so they must be
    ''' assigned before AddCircuitRow is called.
    ''' </summary>
    Friend CircuitsDic As Dictionary(Of String, ElectricalOMCommon.element)
    Friend RowsDic As Dictionary(Of String, DataGridViewRow)

    ''' <summary>
    ''' Stays at -1 unless selectedElement gets a row in the circuit grid.
    ''' </summary>
    Private selectedElementIndex As Integer = -1, selectedDBIndex As Integer = -1

    ''' <summary>
    ''' False while Load sets the initial check states, so the CheckedChanged handlers do not write
    ''' those values back to the registry.
    ''' </summary>
    Private IsLoad As Boolean = False

    ''' <summary>
    ''' Adds a row to the circuit grid, the selectivity grid or both; a key already in CircuitsDic
    ''' is skipped, so each element gets at most one row per grid.
    ''' </summary>
    Friend Sub AddCircuitRow(ByVal el As ElectricalOMCommon.element)
        If Me.CircuitsDic.ContainsKey(el.Key) Then Return
        Dim circuitItem As Boolean =
                ContinueInList(el), selectivityItem As Boolean = HasSelectivityDevice(el) 'check if we can put circuit in the circuit grid
        If circuitItem OrElse selectivityItem Then 'add circuit 
            Me.CircuitsDic.Add(el.Key, el)
            ' Row layout for both grids: key, checked, description, supplied-from, cable ID.
            Dim values(4) As Object
            values(0) = el.Key   'EL key
            values(1) = Not el.ReportUnCheckedCircuit   'EL checked selection
            values(2) = el.Description 'EL description
            values(3) = SuppliedFrom(el)
            values(4) = el.CableID

            If circuitItem Then
                Dim index As Integer = Me.DataGridViewCircuits.Rows.Add(values) 'add row in data grid
                ' Recorded so the "check only the selected circuit" command knows the element has
                ' a circuit row.
                If selectedElement IsNot Nothing AndAlso selectedElement Is el Then Me.selectedElementIndex = index

                Me.RowsDic.Add(el.Key, Me.DataGridViewCircuits.Rows(Me.DataGridViewCircuits.Rows.Count - 1))
            End If

            If selectivityItem Then
                ' The circuit row already holds its own cells, so overwriting the check value here
                ' changes only the selectivity row, which has its own unchecked flag.
                values(1) = Not el.ReportUnCheckedSelectivity   'EL checked selection
                Dim index As Integer = Me.DataGridViewSelectivity.Rows.Add(values)
                Me.SelectivityRowsDic.Add(el.Key, Me.DataGridViewSelectivity.Rows(index))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks visible rows by board kind from the item's Tag: "all" checks every board,
    ''' "switchboards" boards of kind "0" that are switchboards and not busbar trunking, "boards"
    ''' those of kind "0" that are not switchboards nor busbar trunking; every other row is
    ''' unchecked.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllBoardsToolStripMenuItem.Click, SwitchboardsToolStripMenuItem.Click, DistributionBoardsToolStripMenuItem.Click
        Dim ToolStripItemParent As DataGridView = Me.GridOf(sender)
        Dim Select_Item As String = CStr(DirectCast(sender, ToolStripItem).Tag)
        ToolStripItemParent.SuspendLayout()
        ToolStripItemParent.ClearSelection()
        ' The edit is ended before the loop so a pending check-box edit cannot overwrite the
        ' values written below.
        ToolStripItemParent.EndEdit()
        For Each Item As DataGridViewRow In ToolStripItemParent.Rows
            If Item.Visible Then
                If Select_Item = "all" Then
                    ' The key in cell 0 always has an entry in CircuitsDic, since AddCircuitRow
                    ' adds it there before adding any row.
                    Item.Cells(1).Value = TypeOf Me.CircuitsDic(CStr(Item.Cells(0).Value)) Is ElectricalOMCommon.db
                ElseIf Select_Item = "switchboards" Then
                    Item.Cells(1).Value = TypeOf Me.CircuitsDic(CStr(Item.Cells(0).Value)) Is ElectricalOMCommon.db AndAlso
                        CType(Me.CircuitsDic(CStr(Item.Cells(0).Value)), ElectricalOMCommon.db).kind = "0" AndAlso
                        CType(Me.CircuitsDic(CStr(Item.Cells(0).Value)), ElectricalOMCommon.db).isSwitchboard AndAlso
                        Not CType(Me.CircuitsDic(CStr(Item.Cells(0).Value)), ElectricalOMCommon.db).BusBarTrunkingSection AndAlso
                        Not CType(Me.CircuitsDic(CStr(Item.Cells(0).Value)), ElectricalOMCommon.db).BusBarTrunkingSystem
                ElseIf Select_Item = "boards" Then
                    Item.Cells(1).Value = TypeOf Me.CircuitsDic(CStr(Item.Cells(0).Value)) Is ElectricalOMCommon.db AndAlso
                        CType(Me.CircuitsDic(CStr(Item.Cells(0).Value)), ElectricalOMCommon.db).kind = "0" AndAlso
                        Not CType(Me.CircuitsDic(CStr(Item.Cells(0).Value)), ElectricalOMCommon.db).isSwitchboard AndAlso
                        Not CType(Me.CircuitsDic(CStr(Item.Cells(0).Value)), ElectricalOMCommon.db).BusBarTrunkingSection AndAlso
                        Not CType(Me.CircuitsDic(CStr(Item.Cells(0).Value)), ElectricalOMCommon.db).BusBarTrunkingSystem
                End If
                ' Checked rows are also selected, so a following grid-scoped command such as
                ' ToolStripButtonDBCircuits_Click works from this result.
                If CBool(Item.Cells(1).Value) Then
                    Item.Selected = True
                End If
            End If
        Next
        ToolStripItemParent.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Checks every visible row that is not a board and unchecks the boards, selecting the checked
    ''' rows.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim ToolStripItemParent As DataGridView = Me.GridOf(sender) 'finds the grid the button belongs to
        ToolStripItemParent.SuspendLayout()
        ToolStripItemParent.ClearSelection()
        ToolStripItemParent.EndEdit()
        For Each Item As DataGridViewRow In ToolStripItemParent.Rows
            If Item.Visible Then
                Item.Cells(1).Value = Not (TypeOf Me.CircuitsDic(CStr(Item.Cells(0).Value)) Is ElectricalOMCommon.db)

                If CBool(Item.Cells(1).Value) Then
                    Item.Selected = True
                End If
            End If
        Next
        ToolStripItemParent.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Only rows both visible and selected are changed; the check state of all others is kept.
    ''' </summary>
    Private Sub CheckSelectedToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSelectedToolStripMenuItem.Click
        For Each Item As DataGridViewRow In Me.GridOf(sender).Rows
            If Item.Visible Then
                If Item.Selected Then
                    Item.Cells(1).Value = True
                End If
            End If
        Next
    End Sub

    Private Sub UncheckSelectedToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UncheckSelectedToolStripMenuItem.Click
        For Each Item As DataGridViewRow In Me.GridOf(sender).Rows
            If Item.Visible Then
                If Item.Selected Then
                    Item.Cells(1).Value = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores the footer choice as the text "True" or "False"; registry errors are ignored.
    ''' </summary>
    Private Sub CheckBoxHideFoorer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHideFoorer.CheckedChanged
        If IsLoad Then
            Try
                Dim Registry As Microsoft.Win32.RegistryKey
                Registry = ElectricalOMCommon.Functions.ValitadeRegistry()
                Registry.SetValue("reports_hide_footer", Me.CheckBoxHideFoorer.Checked.ToString)
            Catch ex As System.Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Wired to each BoQ check box by SetBoQSelections and used late-bound, storing its Checked
    ''' value under the check box's Name.
    ''' </summary>
    Public Sub OnSetBoQSelectionChechked(ByVal sender As Object, ByVal e As EventArgs)
        If IsLoad Then

            Try
                Dim Registry As Microsoft.Win32.RegistryKey
                Registry = ElectricalOMCommon.Functions.ValitadeRegistry()
                If Registry IsNot Nothing Then
                    Registry.SetValue(sender.Name, sender.Checked)
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Reads the value saved for a check box name, or def when none is stored; any exception while
    ''' reading gives True.
    ''' </summary>
    Public Shared Function getBoQSelectionsFromRegistry(cName As String, Optional def As Boolean = True) As Boolean

        Try
            Dim Registry As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Registry.GetValue(cName) IsNot Nothing Then
                Return CBool(Registry.GetValue(cName))
            Else
                Return def
            End If
        Catch ex As Exception
        End Try
        Return True

    End Function

    Public Sub SetBoQSelections()

        For Each control_item As Control In Me.TabPageBillofQuantities.Controls

            If TypeOf control_item Is CheckBox Then

                'take values from registry if possible

                With DirectCast(control_item, CheckBox)
                    ' Unsaved check boxes default to checked, except the single-core-per-phase and
                    ' count-by-page ones, which default to unchecked; the handler is attached
                    ' after the value is set.
                    .Checked = getBoQSelectionsFromRegistry(.Name, (control_item IsNot Me.CheckBoxBoQSingleCorePerPhase AndAlso control_item IsNot Me.CheckBoxBoQCountByPage))
                    AddHandler .CheckedChanged, AddressOf OnSetBoQSelectionChechked
                End With
            End If
        Next
    End Sub

    Private Sub DB_SelectionForReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The selectivity tab is built in the constructor and taken out here when it is not
        ' wanted.
        If Not ShowSelectivityPage Then TabControl1.TabPages.Remove(TabPageSelectivity)
        ToolStripDropDownSaveSelections.Visible = (SaveSelections IsNot Nothing)
        ButtonClearSavedSelections.Visible = (ClearSavedSelections IsNot Nothing)
        ButtonClearSavedSelections.Enabled = HasSavedSelections
        Me.IsLoad = False
        Me.CheckBoxHideFoorer.Checked = ElectricalOMCommon.Functions.getReports_hide_footerFromRegistry()

        SetBoQSelections()

        Me.IsLoad = True
    End Sub

    ''' <summary>
    ''' Leaves only the model's selected element checked in the grid in use, and only its schedule
    ''' board checked in the boards list.
    ''' </summary>
    Private Sub CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem.Click
        Dim theGrid As DataGridView = Me.GridOf(sender)

        ' Clear the filter of the grid in use so the target row is visible to select
        If theGrid Is Me.DataGridViewSelectivity Then
            Me.TextBoxFilterSelectivity.Text = ""
        Else
            Me.TextBoxFilterCircuits.Text = ""
        End If
        ' The boards filter is cleared too, so the board to check is in the list and the other
        ' boards are unchecked in the full list.
        Me.TextBoxFilterBoards.Text = ""

        'find the element row to select
        Dim row As DataGridViewRow = Nothing
        If theGrid Is Me.DataGridViewSelectivity Then
            If Me.selectedElement IsNot Nothing Then Me.SelectivityRowsDic.TryGetValue(Me.selectedElement.Key, row)
        ElseIf Me.selectedElementIndex >= 0 Then
            Me.RowsDic.TryGetValue(Me.selectedElement.Key, row)
        End If
        If row IsNot Nothing Then
            ' Unchecks the active tab first; after the filter clear its grid shows every row, so
            ' everything there ends up unchecked.
            Me.ToolStripButton1.PerformClick()
            theGrid.ClearSelection()
            theGrid.EndEdit()
            row.Selected = True
            row.Cells(1).Value = True
            ' Making the row the current cell scrolls it into view.
            theGrid.CurrentCell = row.Cells(1)

            Dim parentForSchedule As TreeNode = Me.selectedElement.ParentForSchedules()
            If TypeOf parentForSchedule Is ElectricalOMCommon.db Then
                Dim parentDB As ElectricalOMCommon.db = DirectCast(parentForSchedule, ElectricalOMCommon.db)
                ' Split boards, motor starters and junction boxes are scheduled under their own
                ' parent board, so the check goes one level further up.
                If parentDB.isSplitDB Or parentDB.IsMotorStarter Or parentDB.IsJunctionBox() Then parentForSchedule = parentDB.ParentForSchedules()
            ElseIf TypeOf Me.selectedElement Is ElectricalOMCommon.db Then
                'an element of the project tree (a board) is itself the board
                parentForSchedule = Me.selectedElement
            End If
            For i As Integer = 0 To Me.CheckedListBoxBoards.Items.Count - 1
                ' Every board other than the one found is unchecked.
                Me.CheckedListBoxBoards.SetItemChecked(i, Me.CheckedListBoxBoards.Items(i) Is parentForSchedule)
            Next
        End If
    End Sub

    Private Sub ButtonWaterMarkColour_Click(sender As Object, e As EventArgs) Handles ButtonWaterMarkColour.Click

        Dim MyDialog As New ColorDialog

        If MyDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ButtonWaterMarkColour.BackColor = MyDialog.Color
        End If
    End Sub

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        ' The slider position as a rounded percentage of its maximum, e.g. value 3 of maximum 10
        ' shows "Transparency (30%)".
        LabelOpacity.Text = "Transparency (" & Math.Round(CDbl(100 * TrackBar1.Value) / TrackBar1.Maximum) & "%)"
    End Sub

    Private Sub CheckBoxUseWaterMark_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseWaterMark.CheckedChanged
        TextBoxWaterMark.Enabled = CheckBoxUseWaterMark.Checked
        TrackBar1.Enabled = CheckBoxUseWaterMark.Checked
        ButtonWaterMarkColour.Enabled = CheckBoxUseWaterMark.Checked
    End Sub

    ''' <summary>
    ''' Checks the visible rows of the selected boards and of their direct children, including the
    ''' sections of a selected busbar trunking system; deeper descendants are not checked.
    ''' </summary>
    Private Sub ToolStripButtonDBCircuits_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDBCircuits.Click
        Dim DataGridViewTable As DataGridView = GridOf(sender)
        DataGridViewTable.SuspendLayout()
        DataGridViewTable.EndEdit()
        Dim DBList As New List(Of ElectricalOMCommon.Tree.TreeNode)
        Dim first As Boolean
        For Each row As DataGridViewRow In DataGridViewTable.Rows
            If row.Visible AndAlso row.Selected Then
                If TypeOf CircuitsDic(CStr(row.Cells(0).Value)) Is ElectricalOMCommon.db Then
                    ' Only selected, visible board rows seed the list.
                    DBList.Add(CircuitsDic(CStr(row.Cells(0).Value)))
                    Dim db As ElectricalOMCommon.db = CircuitsDic(CStr(row.Cells(0).Value))
                    If db.BusBarTrunkingSystem Then
                        For Each BDB As ElectricalOMCommon.db In db.getAllBTSSections
                            DBList.Add(BDB)
                        Next
                    End If
                End If
            End If
        Next

        For Each row As DataGridViewRow In DataGridViewTable.Rows
            If row.Visible Then
                ' A row is checked when its element is one of the gathered boards or its parent
                ' is, e.g. selecting DB1 checks DB1 and its direct circuits.
                row.Cells(1).Value = (DBList.Contains(CircuitsDic(CStr((row.Cells(0).Value))).Parent) OrElse DBList.Contains(CircuitsDic(CStr(row.Cells(0).Value))))
                row.Selected = CBool(row.Cells(1).Value)
                ' The first checked row becomes the current cell so the grid scrolls to it.
                If row.Selected AndAlso Not first Then
                    first = True
                    DataGridViewTable.CurrentCell = row.Cells(1)
                End If
            End If
        Next
        DataGridViewTable.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Checks only visible rows whose element has a non-empty error message, selecting them and
    ''' scrolling to the first.
    ''' </summary>
    Private Sub CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem.Click
        Dim theGrid As DataGridView = Me.GridOf(sender)
        theGrid.SuspendLayout()
        Dim first As Boolean
        theGrid.ClearSelection()
        theGrid.EndEdit()
        For Each Item As DataGridViewRow In theGrid.Rows
            If Item.Visible Then
                Item.Cells(1).Value = (Me.CircuitsDic(CStr(Item.Cells(0).Value)) IsNot Nothing AndAlso
                                       Me.CircuitsDic(CStr(Item.Cells(0).Value)).error_message IsNot Nothing AndAlso
                                       Me.CircuitsDic(CStr(Item.Cells(0).Value)).error_message.Length > 0)
                Item.Selected = CBool(Item.Cells(1).Value)
                If Item.Selected AndAlso Not first Then
                    first = True
                    theGrid.CurrentCell = Item.Cells(1)
                End If

            End If
        Next
        theGrid.ResumeLayout()
    End Sub

    Private Sub CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem.Click
        Dim theGrid As DataGridView = Me.GridOf(sender)
        theGrid.SuspendLayout()
        Dim first As Boolean
        theGrid.ClearSelection()
        theGrid.EndEdit()
        For Each Item As DataGridViewRow In theGrid.Rows
            If Item.Visible Then
                ' A row is checked when its element's error message is not Nothing and either the
                ' earth or the short-circuit discrimination flag equals 0.
                Item.Cells(1).Value = (Me.CircuitsDic(CStr(Item.Cells(0).Value)) IsNot Nothing AndAlso
                                       Me.CircuitsDic(CStr(Item.Cells(0).Value)).error_message IsNot Nothing AndAlso
                                       (Me.CircuitsDic(CStr(Item.Cells(0).Value)).EarthDiscriminationIsOk = 0 OrElse
                                        Me.CircuitsDic(CStr(Item.Cells(0).Value)).SCDiscriminationIsOk = 0))
                Item.Selected = CBool(Item.Cells(1).Value)
                If Item.Selected AndAlso Not first Then
                    first = True
                    theGrid.CurrentCell = Item.Cells(1)
                End If

            End If
        Next
        theGrid.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Live filter over a checked list box: Apply shows only the items whose text matches
    ''' the filter, keeping the checked state across the rebuilds; an empty filter restores
    ''' the unfiltered list. The first Apply of a run snapshots the items with their checked state.
    ''' </summary>
    Private Class ListFilter
        ''' <summary>
        ''' The list whose items are rebuilt on each Apply.
        ''' </summary>
        Private ReadOnly _list As CheckedListBox
        ''' <summary>
        ''' Snapshot of every item in original order, Nothing when no filter is active; _checked
        ''' runs in parallel, one flag per item.
        ''' </summary>
        Private _items As List(Of Object)
        Private _checked As List(Of Boolean)
        Private ReadOnly _shown As New List(Of Integer)   ' _items index of each visible item

        Public Sub New(ByVal list As CheckedListBox)
            _list = list
        End Sub

        ''' <summary>
        ''' For example, items A, B, C with filter "b" list only B and set _shown to [1]; checking B
        ''' and then applying "" stores True at index 1 and lists all three again.
        ''' </summary>
        Public Sub Apply(ByVal filter As String)
            If _items Is Nothing Then
                ' An empty filter with no snapshot leaves the list untouched.
                If String.IsNullOrEmpty(filter) Then Return
                _items = New List(Of Object)
                _checked = New List(Of Boolean)
                For i As Integer = 0 To _list.Items.Count - 1
                    _items.Add(_list.Items(i))
                    _checked.Add(_list.GetItemChecked(i))
                Next
            Else
                ' Capture the checked state of the items shown
                For i As Integer = 0 To Math.Min(_shown.Count, _list.Items.Count) - 1
                    _checked(_shown(i)) = _list.GetItemChecked(i)
                Next
            End If
            _list.BeginUpdate()
            Try
                _list.Items.Clear()
                _shown.Clear()
                For i As Integer = 0 To _items.Count - 1
                    If MatchesFilter(_list.GetItemText(_items(i)), filter) Then
                        _list.Items.Add(_items(i), _checked(i))
                        _shown.Add(i)
                    End If
                Next
            Finally
                _list.EndUpdate()
            End Try
            ' After an empty filter the list holds all items in order, so the snapshot is dropped
            ' and the next non-empty filter takes a fresh one.
            If String.IsNullOrEmpty(filter) Then
                _items = Nothing
                _checked = Nothing
                _shown.Clear()
            End If
        End Sub

        ''' <summary>
        ''' Puts back the unfiltered list when a filter is still in force; with no snapshot it does
        ''' nothing.
        ''' </summary>
        Public Sub Restore()
            If _items IsNot Nothing Then Apply("")
        End Sub
    End Class

End Class
