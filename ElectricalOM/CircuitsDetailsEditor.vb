''' <summary>
''' Shows circuit details in three CircuitDetailsDataGrids panels, single-phase, three-phase and DC,
''' each on its own phase tab, and passes toolbar actions on to all three. The constructor builds
''' the panels with the arc flash flag and then adds the "Edit in cells" toggle, which is left out
''' in arc flash mode. SetCircuits, RefreshAfterCellEdit, RefreshStatusCells and the edit toggle
''' send the same call to each panel in turn. Export writes one sheet per panel, using the detail
''' tab index read from the selected phase tab's panel. The deep-listing and warnings toggles store
''' their state in GlobalData and then re-run the main form's tree selection handler, which refills
''' the grids.
''' </summary>
Public Class CircuitsDetailsEditor
    ' Inline edit toggle, added only when not in arc flash mode.
    Private WithEvents ToolStripButtonEditInCells As ToolStripButton

    Private _main As main
    Private _spn As CircuitDetailsDataGrids
    Private _tpn As CircuitDetailsDataGrids
    Private _dc As CircuitDetailsDataGrids
    Private _IsArcFlash As Boolean
    ' Adds the "Edit in cells" toggle to the grid toolbar, just before
    ' "Export to Excel", followed by a separator.
    Private Sub AddEditInCellsButton()
        ' Returning here leaves ToolStripButtonEditInCells as Nothing, so in arc flash mode its
        ' CheckedChanged handler never runs and cell editing is never switched on.
        If _IsArcFlash Then Return
        ToolStripButtonEditInCells = New ToolStripButton With {
            .Name = "ToolStripButtonEditInCells",
            .Text = "Edit in cells",
            .CheckOnClick = True,
            .AutoToolTip = False,
            .Image = My.Resources.Resources.pencil,
            .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            }
        ' Both inserts use the same index, so the button, inserted second, ends up before the
        ' separator, giving button, separator, Export. If Export is not found, both are appended
        ' at the end of the toolbar.
        Dim index As Integer = ToolStrip1.Items.IndexOf(ToolStripButtonExport)
        If index < 0 Then index = ToolStrip1.Items.Count
        ToolStrip1.Items.Insert(index, New ToolStripSeparator())
        ToolStrip1.Items.Insert(index, ToolStripButtonEditInCells)
    End Sub

    Private Sub ToolStripButtonEditInCells_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonEditInCells.CheckedChanged
        Dim canEdit As Boolean = ToolStripButtonEditInCells.Checked
        _spn.SetCellEdit(canEdit)
        _tpn.SetCellEdit(canEdit)
        _dc.SetCellEdit(canEdit)
    End Sub

    Friend Sub RefreshAfterCellEdit(targets As List(Of ElectricalOMCommon.element), circuitTexts As Boolean)
        _spn.RefreshAfterCellEdit(targets, circuitTexts)
        _tpn.RefreshAfterCellEdit(targets, circuitTexts)
        _dc.RefreshAfterCellEdit(targets, circuitTexts)
    End Sub

    Private Shared Function ExportExcludedColumns(grid As Control) As List(Of Integer)
        ' Column 0 is always excluded. The edit columns are added by their index only when the
        ' control is a DataGridView that has them. For example, with CellEditPrefix at index 5 and
        ' no CellEditDescription, the result is {0, 5}.
        Dim cols As New List(Of Integer)({0})
        Dim dg As DataGridView = TryCast(grid, DataGridView)
        If dg IsNot Nothing Then
            For Each editColName As String In {"CellEditPrefix", "CellEditDescription"}
                If dg.Columns.Contains(editColName) Then cols.Add(dg.Columns(editColName).Index)
            Next
        End If
        Return cols
    End Function

    Public Sub New(main As main, Optional IsArcFlash As Boolean = False)
        ' The flag must be set before AddEditInCellsButton runs at the end of the constructor,
        ' because that method reads it.
        _IsArcFlash = IsArcFlash
        InitializeComponent()
        _main = main
        ' The second argument is the phase count, 1 or 3. The last argument is True only for the
        ' DC panel.
        _spn = New CircuitDetailsDataGrids(main, 1, IsArcFlash, False)
        TabPage1Ph.Controls.Add(_spn)
        _spn.Dock = DockStyle.Fill
        _tpn = New CircuitDetailsDataGrids(main, 3, IsArcFlash, False)
        TabPage3Ph.Controls.Add(_tpn)
        _tpn.Dock = DockStyle.Fill
        _dc = New CircuitDetailsDataGrids(main, 1, IsArcFlash, True)
        TabPageDC.Controls.Add(_dc)
        _dc.Dock = DockStyle.Fill
        AddEditInCellsButton()
    End Sub
    Public Sub SetCircuits(n As ElectricalOMCommon.Tree.TreeNode)
        ' When no node is given, the first root of the main tree is used instead. With no root
        ' either, nothing is refreshed.
        If n Is Nothing AndAlso _main IsNot Nothing AndAlso _main.TreeView1.Nodes.Count > 0 Then
            n = _main.TreeView1.Nodes(0)
        End If
        If n Is Nothing Then Return
        _spn.SetCircuits(n)
        _tpn.SetCircuits(n)
        _dc.SetCircuits(n)
    End Sub
    Friend Sub RefreshStatusCells()
        For Each dgs As CircuitDetailsDataGrids In {_spn, _tpn, _dc}
            dgs?.FillStatusColumns()
        Next
    End Sub
    Friend Sub ExportToExcel()
        ' This index comes from the panel on the selected phase tab, and the same index is then
        ' used for the detail tabs of all three panels. The DirectCast relies on Controls(0) being
        ' the panel the constructor added.
        Dim detailTabIndex As Integer = DirectCast(TabControlPhases.SelectedTab.Controls(0), CircuitDetailsDataGrids).TabControlDetails.SelectedIndex
        Dim action() As Object = Nothing
        If _IsArcFlash Then
            ' Export complete dataGridviews NOT filtered!
            Functions.ExportDatagridToExcel(_tpn.DataGridViewArcFlash, Nothing, New List(Of Integer)({0}), "3Ph " & _tpn.TabControlDetails.TabPages(detailTabIndex).Text, False, action)
            Functions.ExportDatagridToExcel(_spn.DataGridViewArcFlash, Nothing, New List(Of Integer)({0}), "1Ph " & _spn.TabControlDetails.TabPages(detailTabIndex).Text, False, action)
            ' The True flag is passed only for this last DC sheet, in both branches.
            Functions.ExportDatagridToExcel(_dc.DataGridViewArcFlash, Nothing, New List(Of Integer)({0}), "DC " & _tpn.TabControlDetails.TabPages(detailTabIndex).Text, True, action)
        Else
            ' Export the filtered one.
            Functions.ExportDatagridToExcel(_tpn.TabControlDetails.TabPages(detailTabIndex).Controls(0), Nothing, ExportExcludedColumns(_tpn.TabControlDetails.TabPages(detailTabIndex).Controls(0)), "3Ph " & _tpn.TabControlDetails.TabPages(detailTabIndex).Text, False, action)
            Functions.ExportDatagridToExcel(_spn.TabControlDetails.TabPages(detailTabIndex).Controls(0), Nothing, ExportExcludedColumns(_spn.TabControlDetails.TabPages(detailTabIndex).Controls(0)), "1Ph " & _spn.TabControlDetails.TabPages(detailTabIndex).Text, False, action)
            Functions.ExportDatagridToExcel(_dc.TabControlDetails.TabPages(detailTabIndex).Controls(0), Nothing, ExportExcludedColumns(_dc.TabControlDetails.TabPages(detailTabIndex).Controls(0)), "DC " & _tpn.TabControlDetails.TabPages(detailTabIndex).Text, True, action)
        End If
    End Sub

    Friend Sub SelectRowOfActiveDg(element As ElectricalOMCommon.element)
        Dim dgs As CircuitDetailsDataGrids
        ' Type 1 picks the single-phase panel. Every other type, DC included, is looked up in the
        ' three-phase panel.
        If element.type = 1 Then
            dgs = _spn
        Else
            dgs = _tpn
        End If
        For Each T As TabPage In dgs.TabControlDetails.TabPages
            DeepSelectGrid(T, element)
        Next
    End Sub
    ''' <summary>
    ''' Walks the control tree recursively. In each DataGridView it selects the first row whose cell
    ''' 0 equals element.Name. Exit Sub ends only the current level, so callers higher up go on
    ''' searching their remaining controls.
    ''' </summary>
    Public Sub DeepSelectGrid(ByVal T As Control, ByVal element As ElectricalOMCommon.element)
        For Each child As Control In T.Controls
            If TypeOf (child) Is DataGridView Then
                Dim DCG As DataGridView = CType(child, DataGridView)
                For Each ROW As DataGridViewRow In DCG.Rows
                    If ROW.Cells(0).Value = element.Name Then
                        ROW.Selected = True
                        ' Scroll down
                        If DCG.Height > 20 Then
                            Try
                                DCG.FirstDisplayedScrollingRowIndex = ROW.Index
                            Catch ex As Exception

                            End Try
                        End If
                        Exit Sub
                    End If
                Next
            Else
                DeepSelectGrid(child, element)
            End If
        Next

    End Sub

    Private Sub ToolStripButtonDeep_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonDeep.CheckedChanged
        ElectricalOMCommon.GlobalData.CircuitDetailsDeepListing = ToolStripButtonDeep.Checked
        ' Re-runs the main form's AfterSelect for the current node so the grids are rebuilt with
        ' the new setting. Nothing happens when no node is selected.
        If _main.TreeView1.SelectedNode IsNot Nothing Then _main.TreeView1_AfterSelect(sender, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
    End Sub

    Private Sub ToolStripButtonShowElementsWithWarnings_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonShowElementsWithWarnings.CheckedChanged
        ElectricalOMCommon.GlobalData.CircuitDetailsShowElementsWithWarnings = ToolStripButtonShowElementsWithWarnings.Checked
        If _main.TreeView1.SelectedNode IsNot Nothing Then _main.TreeView1_AfterSelect(sender, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
    End Sub

    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExport.Click
        ExportToExcel()
    End Sub

End Class
