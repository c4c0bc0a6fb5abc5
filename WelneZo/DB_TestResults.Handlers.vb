Imports DevExpress.XtraGrid.Views.BandedGrid

' The board selector, the board's lock, exclude and status buttons, the fill menu and the
' dialogs of the test-results toolbar.
Partial Public Class DB_TestResults

    ''' <summary>
    ''' Nothing is edited on a locked board. The columns that come from the design
    ''' (alloweditColumns) take an overriding value only while the board's design is not locked.
    ''' </summary>
    Sub SetTooltipsAndAllowEdit()
        Dim designLocked As Boolean = _dbtest IsNot Nothing AndAlso _dbtest.LockedDesign
        BandedGridView1.OptionsBehavior.Editable = Not (_dbtest IsNot Nothing AndAlso _dbtest.Islocked)
        For Each col As BandedGridColumn In alloweditColumns
            col.OptionsColumn.AllowEdit = Not designLocked
            col.ToolTip = If(designLocked, "Design locked: the value comes from the design", "From the design: an entry overrides it")
        Next
    End Sub

    ''' <summary>Lets go of the certificate when its editor closes.</summary>
    Public Sub Close()
        GridControl1.DataSource = Nothing
        ComboboxDBs.Items.Clear()
        DicDB_DBTest.Clear()
        _dbtest = Nothing
        _cert = Nothing
        _main = Nothing
        _certificate_form = Nothing
    End Sub

    ''' <summary>
    ''' The toolbar follows the certificate's lock; choosing a board, locating it, printing, the
    ''' Excel export and the statistics stay usable on a locked certificate.
    ''' </summary>
    Public Sub SetToolbar()
        Dim locked As Boolean = _cert IsNot Nothing AndAlso _cert.IsLocked
        For Each t As ToolStripItem In ToolStrip1.Items
            If t IsNot ComboboxDBs AndAlso t IsNot ButtonLocateInNetwork1 AndAlso t IsNot ToolStripSplitButton1 AndAlso t IsNot ToolStripButtonExportToExcel AndAlso t IsNot ToolStripButton2 Then t.Enabled = Not locked
        Next
        BandedGridView1.OptionsBehavior.ReadOnly = locked
    End Sub

    ''' <summary>
    ''' Shows the test of the board chosen in the main program's tree (the board itself, or the
    ''' board of a chosen circuit), after taking in boards added to the design.
    ''' </summary>
    Public Sub UpdateFromTreeView(selected As ElectricalOMCommon.Tree.TreeNode)
        If _cert Is Nothing OrElse selected Is Nothing Then Return
        Dim d As db = TryCast(selected, db)
        If d Is Nothing Then d = TryCast(selected.Parent, db)
        If d Is Nothing Then Return
        If Not DicDB_DBTest.ContainsKey(d) Then RefreshDBs()
        If DicDB_DBTest.ContainsKey(d) Then ComboboxDBs.SelectedItem = DicDB_DBTest(d)
    End Sub

    Private Sub ButtonLocateInNetwork1_Click(sender As Object, e As EventArgs) Handles ButtonLocateInNetwork1.Click
        If _dbtest IsNot Nothing AndAlso _dbtest.db IsNot Nothing AndAlso _dbtest.db.TreeView IsNot Nothing Then
            _dbtest.db.TreeView.SelectedNode = _dbtest.db
        Else
            MessageBox.Show("This board is not in the design network", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub ComboboxDBs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboboxDBs.SelectedIndexChanged
        Dim t As DBTest = TryCast(ComboboxDBs.SelectedItem, DBTest)
        If t IsNot Nothing AndAlso t IsNot _dbtest Then FillDb(t, False)
    End Sub

    Private Sub ButtonExclude1_CheckedChanged(sender As Object, e As EventArgs) Handles ButtonExclude1.CheckedChanged
        If UnderDBFill OrElse _dbtest Is Nothing Then Return
        _dbtest.Exclude = ButtonExclude1.Checked
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    ''' <summary>A board whose design is locked keeps its rows when the design changes.</summary>
    Private Sub ButtonLockDesign_CheckedChanged(sender As Object, e As EventArgs) Handles ButtonLockDesign.CheckedChanged
        If UnderDBFill OrElse ButtonLockDesignCheckByPass OrElse _dbtest Is Nothing Then Return
        _dbtest.LockedDesign = ButtonLockDesign.Checked
        SetTooltipsAndAllowEdit()
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    Private Sub ButtonLockEditing_CheckedChanged(sender As Object, e As EventArgs) Handles ButtonLockEditing.CheckedChanged
        If UnderDBFill OrElse ButtonLockEditingBypass OrElse _dbtest Is Nothing Then Return
        _dbtest.Islocked = ButtonLockEditing.Checked
        SetTooltipsAndAllowEdit()
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    Private Sub ToolStripComboBoxStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxStatus.SelectedIndexChanged
        If UnderDBFill OrElse _dbtest Is Nothing OrElse ToolStripComboBoxStatus.SelectedIndex < 0 Then Return
        _dbtest.Status = ToolStripComboBoxStatus.SelectedIndex
        ComboboxDBs.Invalidate()
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    ''' <summary>Refreshes the board's rows from the design, then locks its design.</summary>
    Private Sub ButtonFix1_Click(sender As Object, e As EventArgs) Handles ButtonFix1.Click
        If _dbtest Is Nothing Then Return
        FixDB(_dbtest)
        _dbtest.LockedDesign = True
        FillDb(_dbtest, False)
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    ''' <summary>The "Fill all" items write every row of the board (locked rows aside).</summary>
    Private Sub FillAllToolStripMenuItems_Click(sender As Object, e As EventArgs) Handles FillAllBlankWithNAToolStripMenuItem1.Click, FillAllBlankWithToolStripMenuItem.Click, FillAllBlankWithDefaultEmptyTextToolStripMenuItem.Click, FillAllNAWithBlankToolStripMenuItem.Click, FillAllWithBlankToolStripMenuItem.Click, FillAllDefaultEmptyTextWithBlankToolStripMenuItem.Click
        If _dbtest Is Nothing Then Return
        BandedGridView1.CloseEditor()
        Dim changed As Boolean
        If sender Is FillAllBlankWithNAToolStripMenuItem1 Then
            changed = FillRows("N/A", True, 0, -1, True)
        ElseIf sender Is FillAllBlankWithToolStripMenuItem Then
            changed = FillRows("---", True, 0, -1, True)
        ElseIf sender Is FillAllBlankWithDefaultEmptyTextToolStripMenuItem Then
            changed = FillRows(GlobalData.UKFormsEmptyFileds, True, 0, -1, True)
        ElseIf sender Is FillAllNAWithBlankToolStripMenuItem Then
            changed = FillRows("", True, 0, -1, False, "N/A")
        ElseIf sender Is FillAllWithBlankToolStripMenuItem Then
            changed = FillRows("", True, 0, -1, False, "---")
        Else
            changed = FillRows("", True, 0, -1, False, GlobalData.UKFormsEmptyFileds)
        End If
        If changed Then RefillKeepingRow()
    End Sub

    ''' <summary>Copies the focused cell into the same column of every row below it.</summary>
    Private Sub AutoFillColumnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoFillColumnToolStripMenuItem.Click
        If _dbtest Is Nothing OrElse BandedGridView1.FocusedRowHandle < 0 OrElse BandedGridView1.FocusedColumn Is Nothing Then Return
        BandedGridView1.CloseEditor()
        Dim value As Object = BandedGridView1.GetRowCellValue(BandedGridView1.FocusedRowHandle, BandedGridView1.FocusedColumn)
        If FillRows(If(value Is Nothing, "", value.ToString), False, BandedGridView1.FocusedRowHandle + 1, BandedGridView1.FocusedColumn.VisibleIndex, False) Then RefillKeepingRow()
    End Sub

    Private Sub RefillKeepingRow()
        Dim row As Integer = BandedGridView1.FocusedRowHandle
        FillDb(_dbtest, False)
        BandedGridView1.FocusedRowHandle = row
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    Private Sub BlankToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BlankToolStripMenuItem.Click
        PrintBlank(_main.Reportview1.allowprint)
    End Sub

    Private Sub ButtonDetails_Click(sender As Object, e As EventArgs) Handles ButtonDetails.Click
        If _dbtest Is Nothing Then Return
        Dim D As New DBDetails
        D.BoardCharacteristics1.init(_dbtest)
        If D.ShowDialog(Me) = DialogResult.OK Then _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButtonAllDBDetails_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAllDBDetails.Click
        Dim f As New AllDBDetails
        f.init(Me)
        f.ShowDialog(Me)
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButtonDBImages_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDBImages.Click
        If _dbtest Is Nothing Then Return
        Dim f As New DBImages
        f._init(_dbtest)
        f.ShowDialog(Me)
    End Sub

End Class
