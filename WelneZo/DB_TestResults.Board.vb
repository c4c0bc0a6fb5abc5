Imports ElectricalOMCommon

' The board's phases, its circuits split to a row per phase, its link to the design network, its
' observations and the board chosen in the schematic.
Partial Public Class DB_TestResults

    ''' <summary>A board added by hand becomes a single or a three phase board; its rows become single phase with it.</summary>
    Private Sub ConvertToPhaseBoardToolStripMenuItems_Click(sender As Object, e As EventArgs) Handles ConvertToSinglePhaseBoardToolStripMenuItem.Click, ConvertToThreePhaseBoardToolStripMenuItem.Click
        If _dbtest Is Nothing OrElse Not _dbtest.Custom Then Return
        Dim phase As Integer = If(sender Is ConvertToThreePhaseBoardToolStripMenuItem, 3, 1)
        _dbtest.Phase = phase
        _dbtest.NoOfPhases = phase
        If phase = 1 Then
            For Each r As DBRow In _dbtest.DBRows
                r.Phase = 1
            Next
        End If
        RefillKeepingRow()
    End Sub

    ''' <summary>The focused design circuit (three phase, phase to phase or CTE) shows a row for each of its phases, or one row again.</summary>
    Private Sub SplitRowTo3x1PhsseToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles SplitRowTo3x1PhsseToolStripMenuItem.CheckedChanged
        ' The menu's opening sets the item's check from the row: nothing to do then.
        If openingMenu OrElse _dbtest Is Nothing Then Return
        Dim index As Integer = BandedGridView1.FocusedRowHandle
        If index < 0 OrElse index >= _dbtest.DBRows.Count Then Return
        Dim row As DBRow = _dbtest.DBRows(index)
        If row.IsExtra Then row = row.ExtraRowOwner
        SplitRows({row}, SplitRowTo3x1PhsseToolStripMenuItem.Checked)
    End Sub

    Private Sub SplitPhasesForAllCircuitsInTheDBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SplitPhasesForAllCircuitsInTheDBToolStripMenuItem.Click
        If _dbtest Is Nothing Then Return
        SplitRows(_dbtest.DBRows.Where(Function(r) Not r.IsExtra).ToArray, True)
    End Sub

    ''' <summary>
    ''' Splits (or joins) the given rows that can be split and are not locked, and puts each one's
    ''' extra rows right after it, as the board's refresh from the design does.
    ''' </summary>
    Private Sub SplitRows(owners As IEnumerable(Of DBRow), split As Boolean)
        Dim changed As List(Of DBRow) = owners.Where(Function(r) r.CanHaveExtra AndAlso Not r.IsLocked AndAlso r.UseExtraRows <> split).ToList
        If changed.Count = 0 Then Return
        For Each r As DBRow In changed
            r.UseExtraRows = split
            r.SetExtraRows()
        Next
        Dim rows As New List(Of DBRow)
        For Each r As DBRow In _dbtest.DBRows
            If r.IsExtra AndAlso changed.Contains(r.ExtraRowOwner) Then Continue For
            rows.Add(r)
            If changed.Contains(r) AndAlso r.UseExtraRows AndAlso r.ExtraRows IsNot Nothing Then rows.AddRange(r.ExtraRows)
        Next
        _dbtest.DBRows.Clear()
        _dbtest.DBRows.AddRange(rows)
        _dbtest.setHistoryMap()
        RefillKeepingRow()
    End Sub

    ''' <summary>
    ''' A board added by hand is linked to the board chosen in the design network's tree and takes
    ''' its circuits; a linked board is let go of and keeps its rows as they are.
    ''' </summary>
    Private Sub ButtonLink1_Click(sender As Object, e As EventArgs) Handles ButtonLink1.Click
        If _dbtest Is Nothing Then Return
        If _dbtest.Custom Then
            Dim d As db = Nothing
            If _main IsNot Nothing Then d = TryCast(_main.Treeview1.SelectedNode, db)
            If d Is Nothing Then
                MessageBox.Show("Select a board in the design network first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            _dbtest.SetAssignment(d)
            _dbtest.FillTestDetailsFromProject()
            _dbtest.SetDBRows(False)
            If Not DicDB_DBTest.ContainsKey(d) AndAlso Not _dbtest.IsMain Then DicDB_DBTest.Add(d, _dbtest)
        Else
            If _dbtest.db IsNot Nothing AndAlso DicDB_DBTest.ContainsKey(_dbtest.db) AndAlso DicDB_DBTest(_dbtest.db) Is _dbtest Then DicDB_DBTest.Remove(_dbtest.db)
            _dbtest.RemoveAssignment()
        End If
        RefreshDBComboText()
        RefillKeepingRow()
    End Sub

    ''' <summary>The observations of the board and of its circuits.</summary>
    Private Sub ButtonObservations_Click(sender As Object, e As EventArgs) Handles ButtonObservations.Click
        If _dbtest Is Nothing Then Return
        Dim f As New DBObservations With {._certificate = _cert, ._main = _main}
        f.Observations1._ReadOnly = _cert.IsLocked
        f.Observations1.init(_dbtest, _main)
        f.LockUnlock(_dbtest.Islocked)
        f.ShowDialog(Me)
        f.Dispose()
        BandedGridView1.RefreshData()
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    ''' <summary>Shows the test of the board (or of the circuit's board) first selected in the schematic.</summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If _main Is Nothing Then Return
        Dim figures As IEnumerable = _main._schematics_control._multi_selections
        If figures Is Nothing Then Return
        For Each f As Object In figures
            Dim node As Tree.TreeNode = Nothing
            ' A figure that stands for no tree node (a text, a frame) is passed over.
            Try
                node = TryCast(f.ref.TreeNode, Tree.TreeNode)
            Catch
            End Try
            If node Is Nothing Then Continue For
            If TypeOf node Is db OrElse TypeOf node.Parent Is db Then
                UpdateFromTreeView(node)
                Return
            End If
        Next
    End Sub

End Class
