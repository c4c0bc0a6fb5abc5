' Handles the circuit details control's context menu and tab strip: scrolling to and clearing grid
' selections, carrying selections across tabs, keyword-based selection of load-density rows with
' optional reassignment of their type data, and multi-filter "select similar". Selection handlers
' collect the tree elements behind rows with getElementFromRow and pass them to SetSelections, so
' grids share selections through elements rather than row indexes. The load-density edit runs
' between BeginUndo and EndUndo on _main, then recalculates, marks the model for saving and
' refreshes the tree before restoring the row selection. Small nested types describe sheet edits,
' cell edit kinds and list entries.
Imports DevExpress.XtraEditors.Repository
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Extensions.ListExtensions
Imports ExpandableGridView.TreeListView

Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon.ExtensionToRows


Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl


#Region "COMMODS"

    ''' <summary>
    ''' Makes the first selected row that can be scrolled to the top row of the active grid; grids
    ''' 20 pixels tall or less are skipped. Setting FirstDisplayedScrollingRowIndex can throw, so a
    ''' failure is swallowed and the next selected row is tried.
    ''' </summary>
    Sub ScrollToSelectionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ScrollToSelectionToolStripMenuItem.Click
        If activeDg IsNot Nothing Then
            For Each row As DataGridViewRow In activeDg.SelectedRows
                If activeDg.Height <= 20 Then Exit For
                Try
                    activeDg.FirstDisplayedScrollingRowIndex = row.Index
                    Exit For
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Before the tab changes, the elements behind the rows selected in the preserving grid are
    ''' selected again in the grid that DicTabsGrips maps to the incoming tab page, so the same
    ''' circuits stay selected. Nothing happens in arc flash mode or when the source is the load
    ''' densities grid.
    ''' </summary>
    Private Sub TabControlDetails_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControlDetails.Selecting
        If _IsArcFlash = False AndAlso ActiveDataGridForPreservingSelections IsNot Nothing AndAlso ActiveDataGridForPreservingSelections IsNot DataGridViewLoadDensities Then 'update active circuit selection by using the active grid selection

            Dim selement As New List(Of ElectricalOMCommon.Tree.TreeNode)

            Dim dg As DataGridView = ActiveDataGridForPreservingSelections

            For Each row As DataGridViewRow In dg.SelectedRows
                If _IsArcFlash Then
                    row.Selected = True
                Else
                    ' Rows with a negative index are skipped, and so are rows with no element
                    ' behind them.
                    If row.Index >= 0 Then
                        Dim element = getElementFromRow(row.Index, dg)
                        If element IsNot Nothing Then
                            selement.Add(element)
                        End If

                    End If
                End If
            Next


            Dim dgTarget As DataGridView = DicTabsGrips(e.TabPage)

            SetSelections(selement, dgTarget, False)

        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every whitespace-separated word of keywards occurs as a substring of
    ''' full_text, in any order. The test is case-sensitive, so callers lower both sides. Example:
    ''' "main office" matches "office main hall" but not "main store hall".
    ''' </summary>
    Public Function extensiveContains(ByVal full_text As String, ByVal keywards As String) As Boolean

        Dim words = keywards.Split

        Dim count As Integer = 0

        For Each word In words
            If full_text.Contains(word) Then
                count += 1
            End If
        Next

        Return words.Length > 0 AndAlso count = words.Length

    End Function


    ''' <summary>
    ''' Once the dialog returns OK, every load-density row is deselected and its space row is
    ''' tested: if both the name and first type boxes are filled, both must match; otherwise
    ''' whichever box is filled decides. Matches go into rows and selectionRows, and rows tells
    ''' later code to use the first assignment template.
    ''' </summary>
    Private Sub SelectSimilarDensityNamesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectSimilarDensityNamesToolStripMenuItem.Click

        Dim form As New SelectSimilarLoadDensityName
        If form.ShowDialog(Me) = DialogResult.OK Then

            Dim rows As New List(Of DataGridViewRow)
            Dim rowsExtra As New List(Of DataGridViewRow)

            Dim selectionRows As New List(Of DataGridViewRow)

            For Each row As DataGridViewRow In DataGridViewLoadDensities.Rows
                If row.Index >= 0 Then
                    row.Selected = False

                    Dim select_row As Boolean = False
                    ' DicRowIndexSpaceRow maps a grid row index to the space row it shows.
                    Dim srow = DicRowIndexSpaceRow(row.Index)
                    If form.TextBoxSpaceName.Text.Length > 0 AndAlso form.TextBoxType1.Text.Length > 0 Then
                        If extensiveContains(srow.Name.ToLower, form.TextBoxSpaceName.Text.ToLower) _
                        AndAlso extensiveContains(srow.Type.ToLower, form.TextBoxType1.Text.ToLower) Then
                            select_row = True
                        End If
                    ElseIf form.TextBoxSpaceName.Text.Length > 0 AndAlso extensiveContains(srow.Name.ToLower, form.TextBoxSpaceName.Text.ToLower) Then
                        select_row = True
                    ElseIf form.TextBoxType1.Text.Length > 0 AndAlso extensiveContains(srow.Type.ToLower, form.TextBoxType1.Text.ToLower) Then
                        select_row = True
                    End If

                    If select_row Then
                        rows.Add(row)
                        selectionRows.Add(row)
                    End If

                    ' The extra test runs only for rows that failed the first one, so a row never
                    ' lands in both rows and rowsExtra. It uses the second type text, together
                    ' with the name when the name box is filled.
                    If select_row = False AndAlso form.CheckBoxSelectExtra.Checked Then
                        select_row = False
                        If form.TextBoxSpaceName.Text.Length > 0 AndAlso form.TextBoxType2.Text.Length > 0 Then
                            If extensiveContains(srow.Name.ToLower, form.TextBoxSpaceName.Text.ToLower) _
                            AndAlso extensiveContains(srow.Type.ToLower, form.TextBoxType2.Text.ToLower) Then
                                select_row = True
                            End If
                        ElseIf form.TextBoxType2.Text.Length > 0 AndAlso extensiveContains(srow.Type.ToLower, form.TextBoxType2.Text.ToLower) Then
                            select_row = True
                        End If

                        If select_row Then
                            rowsExtra.Add(row)
                            selectionRows.Add(row)
                        End If

                    End If

                End If
            Next

            ' In assign mode each matched space row is cloned, and the clone takes its type,
            ' density, method, diversity, harmonics and pf from the attributes of the Tag on the
            ' assign box matching its list. The dbs owning those rows then get rebuilt SpaceRows
            ' lists.
            If form.CheckBoxAssignDensityTypes.Checked Then
                Dim undoID = _main.BeginUndo("Load densities edit", True, False)

                Dim rowIndexes As New List(Of Integer)
                Dim dbs As New List(Of ElectricalOMCommon.db)

                Dim dicSpaceRows As New Dictionary(Of ElectricalOMCommon.SpaceRow, ElectricalOMCommon.SpaceRow)

                For Each row In selectionRows
                    If row.Index >= 0 Then
                        rowIndexes.Add(row.Index)
                        Dim srow = DicRowIndexSpaceRow(row.Index)
                        If dbs.Contains(srow.DB) = False Then
                            dbs.Add(srow.DB)
                        End If

                        ' Each row appears in selectionRows at most once, so Add sees each space
                        ' row only once. The clone is edited; the original stays as the dictionary
                        ' key.
                        dicSpaceRows.Add(srow, srow.Clone(srow.DB))

                        Dim new_srow = dicSpaceRows(srow)

                        Dim tag As Object = Nothing

                        If rows.Contains(row) Then
                            tag = form.TextBoxAssignType1.Tag
                        ElseIf rowsExtra.Contains(row) Then
                            tag = form.TextBoxAssignTypeExtra.Tag
                        End If

                        If tag IsNot Nothing Then
                            new_srow.Type = tag.Attribute("Name").Value
                            new_srow.Density = tag.Attribute("Density").Value
                            new_srow.DensityMethod = ElectricalOMCommon.SpaceRow.StringToDensityMethod(tag.Attribute("Method").Value)
                            new_srow.Diversity = tag.Attribute("Diversity").Value
                            new_srow.HarmonicPer = tag.Attribute("Harmonics").Value
                            new_srow.pf = tag.Attribute("pf").Value

                        End If
                    End If
                Next

                ' Each affected db's list is rebuilt in its original order. Edited rows are
                ' replaced by their edited clone and every other row by a fresh clone. Dbs with no
                ' matched rows are not touched.
                For Each c In dbs
                    Dim spaces As New List(Of ElectricalOMCommon.SpaceRow)
                    For Each srow In c.SpaceRows
                        If dicSpaceRows.ContainsKey(srow) Then
                            spaces.Add(dicSpaceRows(srow))
                        Else
                            spaces.Add(srow.Clone(srow.DB))
                        End If
                    Next
                    c.SpaceRows = spaces
                Next

                ' Closes the undo step opened before the edit, so the whole batch undoes as one
                ' step.
                _main.EndUndo(undoID)

                ' BypasCircuitDetails stays set only while the recalculation, save flag and tree
                ' refresh run, and is cleared right after.
                _main.BypasCircuitDetails = True
                _main.updatecalcs(False)
                _main.is_save()
                _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
                _main.BypasCircuitDetails = False

                ' The selection is restored from indexes saved before the refresh, not from the
                ' row objects.
                For Each rindex In rowIndexes
                    DataGridViewLoadDensities.Rows(rindex).Selected = True
                Next

                ' Same scrolling rule as the menu command: the first selected row that can be
                ' scrolled to becomes the top row.
                For Each row As DataGridViewRow In DataGridViewLoadDensities.SelectedRows
                    If DataGridViewLoadDensities.Height <= 20 Then Exit For
                    Try
                        DataGridViewLoadDensities.FirstDisplayedScrollingRowIndex = row.Index
                        Exit For
                    Catch ex As Exception

                    End Try
                Next

                ' The edit path returns here, so the plain-selection branch below never runs after
                ' an edit.
                _main._schematics_control._ptr_root._force_call_garbage_collector()

                Exit Sub
            Else
                ' Without assignment, matched rows are only selected.
                For Each row In selectionRows
                    If row.Index >= 0 Then
                        row.Selected = True
                    End If
                Next
            End If

        End If


    End Sub

    Private Sub ClearSelectionsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ClearSelectionsToolStripMenuItem.Click
        If activeDg IsNot Nothing Then
            activeDg.ClearSelection()
        End If

    End Sub

    ''' <summary>
    ''' Opens the short-circuit scenarios dialog only when the active supply exists and has child
    ''' nodes; otherwise it shows a warning.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If _main.ActiveSupply IsNot Nothing AndAlso _main.ActiveSupply.Nodes.Count > 0 Then
            Dim form As New ShortCircuitScenariosForm
            form._main = _main
            form.ShowDialog(Me)
        Else
            MessageBox.Show("No circuits found in the model!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Criteria that the select-similar filtering can compare between circuits.
    ''' </summary>
    Enum EnumFilterSelectSimilarType
        kind
        cablecores
        installationmethod
        cabletype
        protectivedevice
        equipmenttag
        BoardLoadType
        cablesize
        prefix
        description
        cpc_installation
        cablesizeAndcores
        fulldescriptionContains
        LoadWatts
    End Enum

    ''' <summary>
    ''' The first selected row of the active grid is the reference. Every row whose element is an
    ''' ElectricalOMCommon.element and passes all filters from the dialog joins it, and
    ''' SetSelections selects the reference plus those matches. The type check sits inside the
    ''' filter loop, so if no filters are chosen, filtersOK = 0 equals the count and every row
    ''' passes.
    ''' </summary>
    Private Sub SelectSimilarExtendedToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectSimilarExtendedToolStripMenuItem.Click

        Dim form As New MultiSelectionFiltering
        If form.ShowDialog(Me) = DialogResult.OK Then
            Dim select_elements = form.getSelections

            Dim selement As New List(Of ElectricalOMCommon.Tree.TreeNode)

            ' This check comes after the dialog, so the dialog is shown even when the grid has no
            ' selection.
            If activeDg Is Nothing OrElse activeDg.SelectedRows.Count = 0 Then Exit Sub
            Dim row = activeDg.SelectedRows(0)
            Dim element As ElectricalOMCommon.Tree.TreeNode = getElementFromRow(row.Index, activeDg)

            Dim dbvalue = Nothing

            ' Clears the grid before SetSelections applies the new set.
            activeDg.ClearSelection()

            Dim nextRows As New List(Of DataGridViewRow)
            Dim prevRows As New List(Of DataGridViewRow)


            selement.Add(element)

            For Each crow As DataGridViewRow In activeDg.Rows
                If crow IsNot row OrElse dbvalue Then
                    Dim celement As ElectricalOMCommon.Tree.TreeNode = getElementFromRow(crow.Index, activeDg)
                    Dim isSimilarToPrev As Boolean = False
                    Dim filtersOK As Integer = 0
                    For Each selectFilter In select_elements
                        If TypeOf celement Is ElectricalOMCommon.element AndAlso FilterSelectSimilar(selectFilter, element, celement, dbvalue) Then
                            filtersOK += 1
                        End If
                    Next
                    ' A row counts as similar only when all chosen filters pass; one failing
                    ' filter leaves it out.
                    If filtersOK = select_elements.Count Then
                        nextRows.Add(crow)
                        isSimilarToPrev = True
                        'Add CurrentRow
                        selement.Add(celement)
                    End If

                    If isSimilarToPrev = False Then
                        prevRows.Add(crow)
                    End If

                End If
            Next

            SetSelections(selement, activeDg, False)

        End If

    End Sub

    'SelectSimilarExtendedToolStripMenuItem_Click
#End Region


#Region "EDIT IN SHEET"

    ''' <summary>
    ''' Groups the grid row indexes one header edit applies to with its display value, starting text
    ''' and override text.
    ''' </summary>
    Private Class HeaderEdit
        Friend Rows As List(Of Integer)
        Friend Display As Object
        Friend StartText As String
        Friend Override As String
    End Class


#End Region


    ''' <summary>
    ''' Kinds of cell edit that editing in a sheet can apply to a circuit cell.
    ''' </summary>
    Private Enum CellEditKind
        None
        Prefix
        Description
        CableID
        BoardLocation
        HeaderNumber
        HeaderText
        HeaderList
        HeaderLink
        YesNo
        StatusLink
        StatusComment
    End Enum


    ''' <summary>
    ''' ToString returns Text so list controls show it. ItemIndex and CPCSelection start at -1.
    ''' </summary>
    Private Class ListEntry
        Friend Text As String
        Friend ItemIndex As Integer = -1
        Friend CPCSelection As Integer = -1

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class


End Class
