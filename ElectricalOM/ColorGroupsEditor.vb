' Edits the project's list of color groups in a grid and applies them to schematic items. Grid row
' i and ProjectData.ColorGroups(i) stay index-aligned: loading fills rows in list order, adding
' appends to both, deleting removes the same index from both, and cell edits write back by row
' index. The assign and uncolor buttons act on one target set, in order of precedence: the symbol
' property shape, the single selected tree node, or every multi-selected shape. Each change runs
' inside an undo step and is followed by a redraw and a dirty mark. The shared refresh methods
' walk the active supply's tree, drop groups no longer in the project and reapply each element's
' group.
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Public Class ColorGroupsEditor
    Sub New()
        InitializeComponent()
        DataGridViewControlHelper.CreateTopLeftHeaderCells(Me)
    End Sub
    ''' <summary>
    ''' Owning main form; it must be set before the form loads, since Load reads its project data
    ''' unchecked. Closing sets it to Nothing, which turns the guarded handlers into no-ops.
    ''' </summary>
    Public _main As main
    ''' <summary>
    ''' Builds a 50 by 20 bitmap filled with the color for the swatch column. Because ref is ByRef,
    ''' a caller can pass an array element or a property such as a cell's Value, and VB copies the
    ''' bitmap back through the property setter after the call.
    ''' </summary>
    Public Sub SetColorToRef(color As Drawing.Color, ByRef ref As Object)
        Dim bm As New Bitmap(50, 20)
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim mySolidBrush As New SolidBrush(color)
        g.FillRectangle(mySolidBrush, New RectangleF(0, 0, 50, 20))
        mySolidBrush.Dispose()
        g.Dispose()
        ref = bm
    End Sub
    Public Sub AddColorGroup(gc As ColorGroup)
        ' Three slots, indexes 0 to 2: slot 0 holds the description, slot 1 the swatch, and slot 2
        ' stays Nothing.
        Dim vals As Object() = New Object(2) {}
        vals(0) = gc.Description
        SetColorToRef(gc.GroupColor, vals(1))
        DataGridView1.Rows.Add(vals)
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAdd.Click
        ' New groups start with the text "Description" in red. The list gets the group before the
        ' grid row, so both stay index-aligned.
        Dim newGroup As New ColorGroup("Description", System.Drawing.Color.Red)
        _main.ProjectData.ColorGroups.Add(newGroup)
        AddColorGroup(newGroup)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDelete.Click
        ' Only the first selected row is deleted. The list entry and the grid row are removed at
        ' the same index, so later rows still match their groups.
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim i As Integer = DataGridView1.SelectedRows(0).Index
            _main.ProjectData.ColorGroups.RemoveAt(i)
            DataGridView1.Rows.RemoveAt(i)
        End If
    End Sub

    Private Sub ColorGroupsEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Commits a cell still being edited, so CellEndEdit copies its description into the
        ' project before the form closes.
        DataGridView1.EndEdit()
    End Sub

    Private Sub ColorGroupsEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A project without color groups gets an empty list here, so later Add, Count and indexing
        ' on it do not meet Nothing.
        If _main.ProjectData.ColorGroups Is Nothing Then
            _main.ProjectData.ColorGroups = New List(Of ColorGroup)
        End If

        For Each cg In _main.ProjectData.ColorGroups
            AddColorGroup(cg)
        Next


    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try
            ' Only description edits in column 0 are written back, and only for rows with a
            ' matching list entry; a row index past the list's end is ignored. Any exception from
            ' the write is discarded.
            If e.RowIndex >= 0 Then
                If e.ColumnIndex = 0 AndAlso _main IsNot Nothing AndAlso _main.ProjectData IsNot Nothing AndAlso _main.ProjectData.ColorGroups.Count > e.RowIndex Then
                    _main.ProjectData.ColorGroups(e.RowIndex).Description = DataGridView1.Rows(e.RowIndex).Cells(0).Value
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If _main IsNot Nothing Then
            If e.RowIndex >= 0 Then

                ' Clicking the swatch column opens a color dialog. On OK, both the group's color
                ' and the cell's bitmap are replaced; on cancel, nothing changes.
                If e.ColumnIndex = 1 Then
                    Dim colordlg As New ColorDialog
                    If colordlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        If _main.ProjectData.ColorGroups.Count > e.RowIndex Then
                            _main.ProjectData.ColorGroups(e.RowIndex).GroupColor = colordlg.Color
                            SetColorToRef(colordlg.Color, DataGridView1.Rows(e.RowIndex).Cells(1).Value)
                        End If


                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves three buttons, and the sender picks the property: OnlySymbol sets
    ''' ColorGroupOnlySymbol, ColorSkipFeederSide sets ColorGroupSkipFeeder, and Assign sets
    ''' ColorGroup. The group used is the one at the first selected row's index.
    ''' </summary>
    Private Sub ToolStripButtonAssign_Click(sender As Object, e As EventArgs) Handles ToolStripButtonColorSkipFeederSide.Click, ToolStripButtonAssign.Click, ToolStripButtonOnlySymbol.Click
        If _main IsNot Nothing AndAlso DataGridView1.SelectedRows.Count > 0 Then
            Dim transactionid As Integer
            ' The begin and end undo calls bracket every change below, so the changes form one
            ' undo step under the returned transaction id.
            _main.TreeView1._RaiseNeedsBeginUndo("Color groups set color", False, transactionid)

            Dim i As Integer = DataGridView1.SelectedRows(0).Index
            Dim selectedGroup As ColorGroup = _main.ProjectData.ColorGroups(i)
            ' A shape open in the symbol property view takes precedence. It gets the group's raw
            ' color, not a reference to the group.
            If _main._schematics_control.SymbolPropertyShape IsNot Nothing Then
                _main._schematics_control.SymbolPropertyShape._set_color(selectedGroup.GroupColor, False)
            Else
                If Not _main._schematics_control.HasMultiSelections() Then
                    If _main.TreeView1.SelectedNode IsNot Nothing Then
                        If TypeOf _main.TreeView1.SelectedNode Is element Then
                            With CType(_main.TreeView1.SelectedNode, element)
                                If sender Is ToolStripButtonOnlySymbol Then
                                    .ColorGroupOnlySymbol = selectedGroup
                                ElseIf sender Is ToolStripButtonColorSkipFeederSide Then
                                    .ColorGroupSkipFeeder = selectedGroup
                                Else
                                    .ColorGroup = selectedGroup
                                End If
                            End With
                        ElseIf TypeOf _main.TreeView1.SelectedNode Is supply Then
                            ' A supply node gets the raw color through its tag rather than a group
                            ' reference.
                            _main.TreeView1.SelectedNode.Tag.Internal._set_color(selectedGroup.GroupColor)
                        End If
                    End If
                Else
                    ' Each multi-selected shape is mapped to its circuit's tree node, and shapes
                    ' whose node is not an element are skipped.
                    For Each sh As BaseShape In _main._schematics_control._multi_selections
                        Dim circuit As CircuitOM = sh.ref
                        If TypeOf circuit.TreeNode Is element Then
                            With CType(circuit.TreeNode, element)
                                If sender Is ToolStripButtonOnlySymbol Then
                                    .ColorGroupOnlySymbol = selectedGroup
                                ElseIf sender Is ToolStripButtonColorSkipFeederSide Then
                                    .ColorGroupSkipFeeder = selectedGroup
                                Else
                                    .ColorGroup = selectedGroup
                                End If
                            End With
                        End If
                    Next
                End If
            End If
            _main.TreeView1._RaiseNeedsEndUndo(transactionid)
            _main._schematics_control.ActiveDoc.Redraw(True)
            ' Marks the project as changed.
            _main.isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of assign: element group properties become Nothing, while shapes and supplies
    ''' get Transparent. UnColorSkipFeeder clears ColorGroupSkipFeeder and UnColor clears
    ''' ColorGroup; neither touches ColorGroupOnlySymbol.
    ''' </summary>
    Private Sub ToolStripButtonUnColor_Click(sender As Object, e As EventArgs) Handles ToolStripButtonUnColorSkipFeeder.Click, ToolStripButtonUnColor.Click
        If _main IsNot Nothing Then
            Dim transactionid As Integer
            _main.TreeView1._RaiseNeedsBeginUndo("Color groups uncolor", False, transactionid)
            If _main._schematics_control.SymbolPropertyShape IsNot Nothing Then
                _main._schematics_control.SymbolPropertyShape._set_color(System.Drawing.Color.Transparent, False)
            Else
                If Not _main._schematics_control.HasMultiSelections() Then

                    If _main.TreeView1.SelectedNode IsNot Nothing Then
                        If TypeOf _main.TreeView1.SelectedNode Is element Then
                            With CType(_main.TreeView1.SelectedNode, element)
                                If sender Is ToolStripButtonUnColorSkipFeeder Then
                                    .ColorGroupSkipFeeder = Nothing
                                Else
                                    .ColorGroup = Nothing
                                End If
                            End With
                        ElseIf TypeOf _main.TreeView1.SelectedNode Is supply Then
                            _main.TreeView1.SelectedNode.Tag.Internal._set_color(System.Drawing.Color.Transparent)
                        End If
                    End If
                Else
                    For Each sh As BaseShape In _main._schematics_control._multi_selections
                        Dim circuit As CircuitOM = sh.ref
                        If TypeOf circuit.TreeNode Is element Then
                            With CType(circuit.TreeNode, element)
                                If sender Is ToolStripButtonUnColorSkipFeeder Then
                                    .ColorGroupSkipFeeder = Nothing
                                Else
                                    .ColorGroup = Nothing
                                End If
                            End With
                        End If
                    Next
                End If
            End If
            _main.TreeView1._RaiseNeedsEndUndo(transactionid)
            _main._schematics_control.ActiveDoc.Redraw(True)
            _main.isSave = "*"
        End If
    End Sub

    Private Sub ToolStripButtonRefresh_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRefresh.Click
        ' Runs only when there is an active supply with at least one child node, and does so as
        ' its own undo step.
        If _main IsNot Nothing AndAlso _main.ActiveSupply IsNot Nothing AndAlso _main.ActiveSupply.Nodes.Count > 0 Then
            Dim transactionid As Integer
            _main.TreeView1._RaiseNeedsBeginUndo("Color groups refresh", False, transactionid)
            RefreshAllColors(_main)
            _main.TreeView1._RaiseNeedsEndUndo(transactionid)
            _main._schematics_control.ActiveDoc.Redraw(True)
            _main.isSave = "*"
        End If
    End Sub

    Public Shared Sub RefreshAllColors(_main As main)
        If _main IsNot Nothing Then
            ' Each top-level node of the active supply is converted to element and refreshed
            ' together with its subtree.
            For Each treeNode As System.Windows.Forms.TreeNode In _main.ActiveSupply.Nodes
                Dim CE As element = treeNode
                RefreshNodesColors(_main, CE)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the given element, then its children, descending only into db children. For supply
    ''' &gt; db A &gt; (db B &gt; c, d &gt; e), A, B, c and d are refreshed, but e is not, because d
    ''' is not a db.
    ''' </summary>
    Public Shared Sub RefreshNodesColors(_main As main, element As element)
        If _main IsNot Nothing Then
            RefreshColor(_main, element)
            For Each el As element In element.Nodes
                If TypeOf el Is db Then
                    RefreshNodesColors(_main, el)
                Else
                    RefreshColor(_main, el)
                End If
            Next
        End If
    End Sub

    Public Shared Sub CheckIfColorExistsInProject(_main As main, element As element)
        If _main IsNot Nothing Then
            ' The element's group is dropped when the project has no list or the group is not in
            ' it, for example after its row was deleted. The backing field is cleared directly,
            ' bypassing the ColorGroup property setter.
            If _main.ProjectData.ColorGroups Is Nothing OrElse (element.ColorGroup IsNot Nothing AndAlso Not _main.ProjectData.ColorGroups.Contains(element.ColorGroup)) Then
                element._ColorGroup = Nothing
            End If
        End If
    End Sub

    Public Shared Sub RefreshColor(_main As main, element As element)
        If _main IsNot Nothing Then
            CheckIfColorExistsInProject(_main, element)
            ' Assigning the property to itself runs its setter again with the current group, which
            ' may have just been cleared. Only ColorGroup is refreshed; the only-symbol and
            ' skip-feeder groups are not.
            element.ColorGroup = element.ColorGroup
        End If
    End Sub

    Private Sub ToolStripButtonColorsLegend_Click(sender As Object, e As EventArgs) Handles ToolStripButtonColorsLegend.Click
        ' The legend is built only when the grid holds at least one group, and this form is passed
        ' to main.
        If DataGridView1.RowCount > 0 Then
            _main.ColorsLegend(Me)
        End If
    End Sub

    Private Sub ColorGroupsEditor_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Any exception during cleanup is discarded, so the close goes ahead.
        Try
            If _main IsNot Nothing Then
                ' Clears both references so main can open a new editor and this form's handlers
                ' see no main. A description the user has typed is committed first; an editor
                ' left untouched is not, as under Mono it can hold an empty text.
                Dim editor = TryCast(DataGridView1.EditingControl, IDataGridViewEditingControl)
                If editor IsNot Nothing AndAlso editor.EditingControlValueChanged Then DataGridView1.EndEdit()
                _main.ColorGroupsEditor = Nothing
                _main = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter
        ' When the mouse enters the toolbar, the form is activated and the toolbar focused, so the
        ' next click reaches a button. This is skipped once the form has released main.
        If _main IsNot Nothing AndAlso Application.OpenForms.Count > 0 Then
            Activate()
            ToolStrip1.Focus()
        End If
    End Sub

End Class
