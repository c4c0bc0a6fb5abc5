' Edits a set of custom attributes held in a dictionary keyed by Guid, where each value is a
' two-element string array of name then value, by showing them as rows in a grid. The grid is the
' working copy: on load the dictionary is copied into rows, and after every add, delete, move and
' on closing the dictionary is cleared and rebuilt from the rows in grid order. The caller must
' assign _attributes before the form loads, and it must not be Nothing whenever a rebuild runs. A
' second constructor takes an owner object whose tree view is walked late-bound, and a refresh
' action raises OnRefreshAttributes when the form is shown modelessly.
Imports System.ComponentModel
Imports MathNet.Numerics.Statistics
Imports ElectricalOM.ElectricalOmCommon

Public Class CustomAttributesEditor
    ''' <summary>
    ''' Key is the attribute id; element 0 is the name and element 1 the value, matching grid
    ''' columns 1 and 2 (column 0 holds the Guid).
    ''' </summary>
    Public _attributes As Dictionary(Of Guid, String())
    Private _drows As New List(Of DataGridViewRow)

    ''' <summary>
    ''' Owner object, accessed late-bound; IterateTreeView expects it to expose a TreeView1 member.
    ''' </summary>
    Private _main As Object = Nothing
    Dim contextMenu As ContextMenuStrip
    Dim menuItem As ToolStripMenuItem
    Private WithEvents _timer As Timer = New Timer()
    Public Event OnRefreshAttributes As EventHandler(Of Object)
    Private bgWorker As BackgroundWorker

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Public Sub New(ByVal _m As Object)
        Me.New()
        _main = _m
    End Sub
    ''' <summary>
    ''' The new row has only its Guid filled, so the rebuild skips it until both name and value are
    ''' set; editing then starts on the name cell.
    ''' </summary>
    Private Sub tsbNew_Click(sender As Object, e As EventArgs) Handles tsbNew.Click
        Dim rn = dgvAttributes.Rows.Add()
        dgvAttributes.Rows(rn).Cells(0).Value = Guid.NewGuid
        dgvAttributes_UpdateDictionary()
        dgvAttributes_RefreshData()
        dgvAttributes.Rows(rn).Cells(1).Selected = True
        dgvAttributes.BeginEdit(True)
    End Sub

    Private Sub tsbDelete_Click(sender As Object, e As EventArgs) Handles tsbDelete.Click
        If dgvAttributes.RowCount > 0 Then
            If dgvAttributes.SelectedRows.Count > 0 OrElse dgvAttributes.SelectedCells.Count > 0 Then
                ' Selecting the owning row of the first selected cell makes sure SelectedRows(0)
                ' exists for the removal below.
                If dgvAttributes.SelectedCells.Count > 0 Then dgvAttributes.SelectedCells.Item(0).OwningRow.Selected = True
                If MessageBox.Show("Are you sure you want to delete the selected attribute?", "Delete Master Device", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    dgvAttributes.Rows.Remove(dgvAttributes.SelectedRows(0))
                    dgvAttributes_UpdateDictionary()
                    dgvAttributes_RefreshData()
                End If
            Else
                MessageBox.Show("Please select the attribute you want to delete", "Select Attribute")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Row last chosen by the user, shared by the move handlers and the selection-change handler.
    ''' </summary>
    Dim _selectedrow As DataGridViewRow = Nothing
    Private Sub tsbUp_Click(sender As Object, e As EventArgs) Handles tsbUp.Click
        If dgvAttributes.RowCount > 0 Then
            If dgvAttributes.SelectedRows.Count > 0 OrElse dgvAttributes.SelectedCells.Count > 0 Then
                If dgvAttributes.SelectedCells.Count > 0 Then dgvAttributes.SelectedCells.Item(0).OwningRow.Selected = True
                _selectedrow = dgvAttributes.SelectedCells.Item(0).OwningRow
                Dim _currentindex = _selectedrow.Index
                ' Only a row above index 0 can move up; e.g. the row at index 2 is removed,
                ' reinserted at 1 and reselected, while the row at index 0 stays put.
                If (_selectedrow.Index > 0) And (_selectedrow.Index < (dgvAttributes.RowCount + 1)) Then
                    dgvAttributes.Rows.Remove(_selectedrow)
                    dgvAttributes.Rows.Insert(_currentindex - 1, _selectedrow)
                    dgvAttributes.Rows(_currentindex - 1).Selected = True
                    dgvAttributes.CurrentCell = _selectedrow.Cells(1)
                End If
                dgvAttributes_UpdateDictionary()
                dgvAttributes_RefreshData()
            Else
                MessageBox.Show("Please select the attribute you want to reorder", "Reorder Attribute")
            End If
        End If
    End Sub
    Private Sub tsbDown_Click(sender As Object, e As EventArgs) Handles tsbDown.Click
        If dgvAttributes.RowCount > 0 Then
            If dgvAttributes.SelectedRows.Count > 0 OrElse dgvAttributes.SelectedCells.Count > 0 Then
                If dgvAttributes.SelectedCells.Count > 0 Then dgvAttributes.SelectedCells.Item(0).OwningRow.Selected = True
                _selectedrow = dgvAttributes.SelectedCells.Item(0).OwningRow
                Dim _currentindex = _selectedrow.Index
                ' The last row cannot move down; with 3 rows, index 1 moves to 2 but index 2 is
                ' left in place.
                If (_selectedrow.Index >= 0) And (_selectedrow.Index < (dgvAttributes.RowCount - 1)) Then
                    dgvAttributes.Rows.Remove(_selectedrow)
                    dgvAttributes.Rows.Insert(_currentindex + 1, _selectedrow)
                    dgvAttributes.Rows(_currentindex + 1).Selected = True
                    dgvAttributes.CurrentCell = _selectedrow.Cells(1)
                End If
                dgvAttributes_UpdateDictionary()
                dgvAttributes_RefreshData()
            Else
                MessageBox.Show("Please select the attribute you want to reorder", "Reorder Attribute")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Carries a date range as the background worker's argument.
    ''' </summary>
    Public Class bgParameters
        Public Property StartDate As DateTime
        Public Property EndDate As DateTime
    End Class


    ''' <summary>
    ''' Returns the argument unchanged as the result, so the completion handler gets back the same
    ''' parameters object.
    ''' </summary>
    Private Sub BgWorker_DoWork(sender As Object, e As DoWorkEventArgs)

        Dim parameters As bgParameters = e.Argument

        e.Result = parameters

    End Sub

    ''' <summary>
    ''' Checks outcomes in order: worker error, then cancellation, then a result that is itself an
    ''' exception; any other result reports that no data was found.
    ''' </summary>
    Private Sub BgWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)

        If e.Error IsNot Nothing Then

            MessageBox.Show(Me, $"An error occurred during the preparation of the report: {e.[Error].Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        ElseIf e.Cancelled Then
            MessageBox.Show(Me, "The operation was cancelled.", "Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else

            If TypeOf e.Result Is Exception Then
                Dim ex As Exception = DirectCast(e.Result, Exception)
                MessageBox.Show(Me, $"An error occurred when processing the energy log: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                MessageBox.Show(Me, "No energy log data found for the selected period", "No data found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Remembers the row index of the first selected cell so the selection can be restored after
    ''' the rows are rebuilt.
    ''' </summary>
    Private Sub dgvAttributes_BindData()
        Dim pos = -1
        If dgvAttributes.SelectedCells.Count > 0 Then
            pos = dgvAttributes.SelectedCells.Item(0).RowIndex
        End If
        dgvAttributes.Rows.Clear()

        If _attributes IsNot Nothing AndAlso _attributes.Count > 0 Then
            Try
                dgvAttributes.SuspendLayout()
                ' Rows follow the dictionary's enumeration order; an entry with a Nothing value is
                ' skipped, and each array needs at least two elements or indexing fails.
                For Each _a In _attributes
                    If _a.Value IsNot Nothing Then
                        Dim id = _a.Key
                        Dim name = _a.Value(0)
                        Dim val = _a.Value(1)
                        dgvAttributes.Rows.Add(id, name, val)
                    End If
                Next
                ' The saved index is reused only if it still falls within the new row count, e.g.
                ' index 4 is dropped when only 3 rows remain.
                If pos > -1 AndAlso pos < dgvAttributes.RowCount Then
                    dgvAttributes.Rows(pos).Cells(1).Selected = True
                End If
            Catch ex As Exception
                Throw
            Finally
                dgvAttributes.ResumeLayout()
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the dictionary from scratch so its order and contents match the grid exactly.
    ''' </summary>
    Private Sub dgvAttributes_UpdateDictionary()
        _attributes.Clear()
        For Each _row As DataGridViewRow In dgvAttributes.Rows
            ' Rows with any empty cell are left out of the dictionary but stay in the grid;
            ' Dictionary.Add throws if two rows carry the same Guid.
            If _row.Cells(0).Value IsNot Nothing AndAlso _row.Cells(1).Value IsNot Nothing AndAlso _row.Cells(2).Value IsNot Nothing Then
                _attributes.Add(CType(_row.Cells(0).Value, Guid), {CStr(_row.Cells(1).Value), CStr(_row.Cells(2).Value)})
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toggles the grid off and back on after each rebuild, ignoring any exception raised while
    ''' doing so.
    ''' </summary>
    Private Sub dgvAttributes_RefreshData()
        Try
            dgvAttributes.Enabled = False
            dgvAttributes.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvMCMasters_SelectionChanged(sender As Object, e As EventArgs)

        ' Updates the tracked row only when the selection moved to a different row and the
        ' selected cell is not being edited.
        If dgvAttributes.SelectedCells.Count > 0 AndAlso Not dgvAttributes.SelectedCells(0).OwningRow.Equals(_selectedrow) AndAlso Not dgvAttributes.SelectedCells.Item(0).IsInEditMode Then
            _selectedrow = dgvAttributes.SelectedCells(0).OwningRow

        End If
    End Sub

    Private Sub dgvAttributes_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvAttributes.CellValidating
        ' Applies only while a real cell (not a header) is being edited.
        If dgvAttributes.IsCurrentCellInEditMode AndAlso Not (e.ColumnIndex = -1 Or e.RowIndex = -1) Then
            If dgvAttributes.Columns(e.ColumnIndex).Name = "colName" OrElse dgvAttributes.Columns(e.ColumnIndex).Name = "colValue" Then
                If String.IsNullOrWhiteSpace(e.FormattedValue.ToString()) Then
                    dgvAttributes.Rows(e.RowIndex).ErrorText = "Cell value cannot be empty!"
                    ' Cancelling keeps focus in the cell, so the user cannot leave a blank or
                    ' whitespace-only name or value.
                    e.Cancel = True
                Else
                    dgvAttributes.Rows(e.RowIndex).ErrorText = String.Empty
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless an owner object was supplied through the second constructor.
    ''' </summary>
    Private Sub MenuItem_Click(sender As Object, e As EventArgs)
        If (_main IsNot Nothing) Then
            IterateTreeView()
        End If
    End Sub
    ''' <summary>
    ''' Walks the children of a node depth-first, looking up a property named GEMCReader on each
    ''' node's runtime type by reflection; returns True as soon as any nested call does, otherwise
    ''' False.
    ''' </summary>
    Private Function IterateTreeViewNodes(ByVal parentNode As TreeNode, Optional popalerts As Boolean = False) As Boolean
        Dim _ee As Object = Nothing
        Dim _alerts As Object = Nothing
        For Each node As TreeNode In parentNode.Nodes
            Dim meter = node.GetType.GetProperty("GEMCReader")
            If meter IsNot Nothing Then
                Dim md As Object = meter.GetValue(node)
                If _ee IsNot Nothing Then
                    If popalerts Then
                        If (_alerts IsNot Nothing AndAlso Not _alerts.Contains(_ee)) Then _alerts.Add(_ee)
                        If _ee.ThresholdAmpsReached Then
                        End If
                    End If
                End If
            End If
            If node.Nodes.Count > 0 Then
                If IterateTreeViewNodes(node, popalerts) Then Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' In the default (non-alerts) mode, a warning is shown when no top-level node reports a match.
    ''' </summary>
    Private Sub IterateTreeView(Optional ByVal alerts As Boolean = False)
        Dim found As Boolean = False
        For Each childNode As TreeNode In _main.TreeView1.Nodes
            If IterateTreeViewNodes(childNode, alerts) Then
                found = True
                Exit For
            End If
        Next
        If Not alerts AndAlso Not found Then MessageBox.Show("No device found with the selected meter assigned to it", "Device not found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub CustomAttributesEditor_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Committing the pending edit first puts the last typed value into its cell before the
        ' dictionary is rebuilt.
        dgvAttributes.EndEdit()
        dgvAttributes_UpdateDictionary()
    End Sub

    Private Async Sub GEMCMAsterEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Fills the grid from _attributes once the form loads.
        dgvAttributes_BindData()
    End Sub


    Private Async Sub tsbRefresh_Click(sender As Object, e As EventArgs) Handles tsbRefresh.Click

        ' The grid stays disabled while the task list is awaited.
        dgvAttributes.Enabled = False

        Dim tskl As New List(Of Task)
        For s As Integer = 0 To dgvAttributes.RowCount - 1
        Next

        If tskl IsNot Nothing AndAlso tskl.Any(Function(t) t IsNot Nothing) Then
            Try
                ' Only non-null tasks are awaited, and any exception from them is swallowed.
                Await Task.WhenAll(From t In tskl
                                   Where t IsNot Nothing)
            Catch ex As Exception

            End Try
        End If

        Dim _cancel As Object
        Dim _result As Object
        ' The form may have been closed during the await, so its controls are left alone if it is
        ' disposed or disposing.
        If IsDisposed OrElse Disposing Then
            Return
        End If

        dgvAttributes.Enabled = Not _cancel

        ' The event is raised only when the form is not shown as a modal dialog.
        If Not Me.Modal Then
            RaiseEvent OnRefreshAttributes(Me, _result)
        End If
    End Sub
End Class
