' Edits the cable list: the order in which library cables appear, which are hidden, and a user
' description for each. Load builds a working copy (_order, _hidden, _desc) from the current
' library state and fills the standard filter, then reloadList shows the cables that pass the
' standard and Cu/Al filters. Grid edits and the move and reset buttons change only that working
' copy: OK writes it as XML to the custom cable file and reads the file back, Cancel discards it,
' and Export writes the same XML to another path. Import and Refresh take effect at once: Import
' overwrites the custom file and rebuilds the working copy, and Refresh saves and then redraws
' cable labels and symbols on the boards. Any programmatic change to the grid or filters must run
' with _filling set, so the change handlers neither write back nor reload recursively.
Option Strict Off
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports System.IO

Public Class CableDescriptions
    ''' <summary>
    ''' Used only by the Refresh button to reach the schematics root, so it must be set before
    ''' Refresh is clicked; it is cleared when the form closes.
    ''' </summary>
    Friend _main As main

    ' working copy of the cable list, edited by this form; written to the
    ' custom cable file by save()
    Private _order As List(Of Integer)
    ''' <summary>
    ''' Library indices of the cables written with show="0"; a cable whose index is absent here is
    ''' shown.
    ''' </summary>
    Private _hidden As HashSet(Of Integer)
    ''' <summary>
    ''' loadWorkingCopy gives every index in _order an entry, with an empty string when there is no
    ''' user description, so WriteFile can read _desc(i) without checking for the key.
    ''' </summary>
    Private _desc As Dictionary(Of Integer, String)
    ' true while the grid is being filled programmatically (avoids event recursion)
    Private _filling As Boolean = True
    ''' <summary>
    ''' When this entry is selected, reloadList skips the standard check; fillStandardFilter always
    ''' adds it first, so index 0 is the fallback selection.
    ''' </summary>
    Private Const AllStandards As String = "All"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    '!*****************************************************************************
    '!
    '! name:      save()
    '!
    '! function:  save custom cable file
    '!
    '!****************************************************************************
    Sub save()
        ' EndEdit sends a cell still being edited through CellValueChanged into the working copy
        ' before the file is written; the file just written is then loaded back through
        ' LoadCustomCableFile.
        DataGridView1.EndEdit()
        WriteFile(GlobalData.CustomCableDescriptin_File)
        LoadCustomCableFile(GlobalData.CustomCableDescriptin_File)
    End Sub

    '!*****************************************************************************
    '!
    '! name:      WriteFile()
    '!
    '! function:  write the working copy as a cable list file, to any path
    '!
    '! Used by save() for the custom cable file as well as by the export.
    '!****************************************************************************
    Sub WriteFile(ByVal file As String)

        ' The order of the C elements carries the user order; for example, _order [2,0,1] with
        ' cable 0 hidden gives C i=2, then C i=0 with show="0", then C i=1. Shown cables get no
        ' show attribute at all.
        Dim doc As XDocument = New XDocument
        doc.Add(New XElement("Cables"))
        For Each i As Integer In _order
            Dim cab As New XElement("C", New XAttribute("i", i), New XAttribute("code", cables(i)("code")), New XAttribute("desc", _desc(i)))
            If _hidden.Contains(i) Then cab.Add(New XAttribute("show", "0"))
            doc.Root.Add(cab)
        Next
        doc.Save(file)

    End Sub

    '!*****************************************************************************
    '!
    '! name:      loadWorkingCopy()
    '!
    '! function:  load the working copy of the cable list (order, visibility
    '!            and user descriptions) from the current library
    '!
    '!****************************************************************************
    Sub loadWorkingCopy()

        ' Every library index from 0 to Count-1 appears exactly once, sorted by CableRank; for
        ' example, ranks 2, 0 and 1 for cables 0, 1 and 2 give _order [1,2,0].
        _order = New List(Of Integer)(Enumerable.Range(0, cables.Count))
        _order.Sort(Function(x, y) CableRank(x).CompareTo(CableRank(y)))
        ' A new set is built from HiddenCables, so edits made here do not touch HiddenCables
        ' itself.
        _hidden = New HashSet(Of Integer)(HiddenCables)
        _desc = New Dictionary(Of Integer, String)
        For Each i As Integer In _order
            Dim d As String = Nothing
            ' On a miss TryGetValue leaves d as Nothing, which the next line stores as "".
            CustomCablesDescription.TryGetValue(i, d)
            _desc(i) = If(d, "")
        Next

    End Sub

    '!*****************************************************************************
    '!
    '! name:      cableStandard()
    '!
    '! function:  standard of a cable (per cable override, else by core regulation)
    '!
    '!****************************************************************************
    Function cableStandard(ByVal c As Integer) As String

        ' A cable's own Standard entry wins; otherwise the global core regulation decides between
        ' BS and IEC, so changing that regulation moves such cables between filter entries.
        If cables(c).ContainsKey("Standard") Then
            Return cables(c)("Standard")
        End If
        Return If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.BS, "BS", "IEC")

    End Function

    '!*****************************************************************************
    '!
    '! name:      passesMaterial()
    '!
    '! function:  the Cu/Al/neutral radio filter on a cable
    '!
    '!****************************************************************************
    Function passesMaterial(ByVal c As Integer) As Boolean

        ' The checks run in this order, so a BUSBAR passes whatever the radio state, a Cu or Al
        ' cable passes only when its radio is checked, and any other element always passes.
        If cables(c)("code") = "BUSBAR" Then Return True
        If cables(c)("element") = "Cu" Then Return RadioButtonCu.Checked
        If cables(c)("element") = "Al" Then Return RadioButtonAl.Checked
        Return True

    End Function

    '!*****************************************************************************
    '!
    '! name:      fillStandardFilter()
    '!
    '! function:  populate the standard filter with the standards present in
    '!            the cable library, front "All"
    '!
    '!****************************************************************************
    Sub fillStandardFilter()

        ' The current selection is kept across the rebuild: if "BS" was selected and is still
        ' present it is selected again, and if it is gone IndexOf returns -1 and Math.Max falls
        ' back to "All".
        Dim sel As Object = ComboBoxStandardFilter.SelectedItem

        ComboBoxStandardFilter.Items.Clear()
        ComboBoxStandardFilter.Items.Add(AllStandards)
        For c As Integer = 0 To cables.Count - 1
            Dim s As String = cableStandard(c)
            If Not ComboBoxStandardFilter.Items.Contains(s) Then
                ComboBoxStandardFilter.Items.Add(s)
            End If
        Next
        Dim idx As Integer = If(sel Is Nothing, -1, ComboBoxStandardFilter.Items.IndexOf(sel))
        ' Setting SelectedIndex raises SelectedIndexChanged; during Load _filling is still True,
        ' so this does not reload the grid before the working copy is shown.
        ComboBoxStandardFilter.SelectedIndex = Math.Max(idx, 0)

    End Sub

    '!*****************************************************************************
    '!
    '! name:      reloadList()
    '!
    '! function:  fill the grid from the working copy applying the filters
    '!
    '!****************************************************************************
    Sub reloadList()

        ' Before the filter has a selection, SelectedItem is Nothing and the list is treated as
        ' unfiltered.
        Dim selectedStandard As String = If(ComboBoxStandardFilter.SelectedItem, AllStandards)
        ' Rows.Clear drops any cell still being edited, which is why the callers run EndEdit
        ' first; _filling stops the Rows.Add calls from being written back through
        ' CellValueChanged.
        _filling = True
        DataGridView1.SuspendLayout()
        DataGridView1.Rows.Clear()
        For Each i As Integer In _order
            If selectedStandard <> AllStandards AndAlso cableStandard(i) <> selectedStandard Then Continue For
            If Not passesMaterial(i) Then Continue For
            ' The values must follow the grid's column order: key, show checkbox (the inverse of
            ' _hidden), standard, description in the current language, short description, user
            ' description. Rows follow _order, so the grid shows the user order limited to the
            ' filters.
            DataGridView1.Rows.Add(i, Not _hidden.Contains(i), cableStandard(i), cables(i)("description_new" & lang), cables(i)("short_description"), _desc(i))
        Next
        DataGridView1.ResumeLayout()
        _filling = False

    End Sub

    Private Sub CableDescriptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DataGridView1.AllowUserToResizeRows = False
        DataGridView1.SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView1.MultiSelect = False
        DataGridView1.EditMode = Windows.Forms.DataGridViewEditMode.EditOnEnter
        Standard.DefaultCellStyle.BackColor = Color.LightGray
        Cable.DefaultCellStyle.BackColor = Color.LightGray
        CableDesc.DefaultCellStyle.BackColor = Color.LightGray
        ' The working copy and the filter must exist before _filling is cleared, so reloadList
        ' then fills the grid exactly once.
        loadWorkingCopy()
        fillStandardFilter()
        _filling = False
        reloadList()


    End Sub

    Private Sub ComboBoxStandardFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxStandardFilter.SelectedIndexChanged

        If _filling Then Return
        ' For this one standard entry with Cu checked, the handler switches to Al and returns
        ' without reloading. It relies on Al being checked unchecking Cu, whose CheckedChanged
        ' handler then reloads the list once.
        If ComboBoxStandardFilter.SelectedItem = "FleXbus" AndAlso RadioButtonCu.Checked Then
            RadioButtonAl.Checked = True
            Return
        End If
        DataGridView1.EndEdit()
        reloadList()

    End Sub

    ''' <summary>
    ''' Only Cu's CheckedChanged is handled; checking Al clears Cu, so this one handler also covers
    ''' switching to Al.
    ''' </summary>
    Private Sub RadioButtonCu_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonCu.CheckedChanged

        If _filling Then Return
        DataGridView1.EndEdit()
        reloadList()

    End Sub

    '!*****************************************************************************
    '!
    '! name:      DataGridView1_CurrentCellDirtyStateChanged()
    '!
    '! function:  commit the show/hide checkbox as soon as it is clicked
    '!
    '!****************************************************************************
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged

        ' A checkbox edit is otherwise committed only when the cell is left; committing while it
        ' is dirty raises CellValueChanged right away, so _hidden follows each click.
        If DataGridView1.IsCurrentCellDirty AndAlso DataGridView1.CurrentCell.OwningColumn Is ShowCable Then
            DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        ' A RowIndex of -1 is the header row.
        If _filling OrElse e.RowIndex < 0 Then Return
        Dim row As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        ' The key column holds the library index, which links a grid row to the working copy.
        Dim key As Integer = row.Cells(Me.key.Index).Value
        If e.ColumnIndex = ShowCable.Index Then
            If CBool(row.Cells(ShowCable.Index).Value) Then
                _hidden.Remove(key)
            Else
                _hidden.Add(key)
            End If
        ElseIf e.ColumnIndex = UserDescription.Index Then
            _desc(key) = If(row.Cells(UserDescription.Index).Value, "").ToString
        End If

    End Sub

    '!*****************************************************************************
    '!
    '! name:      moveSelected()
    '!
    '! function:  move the selected cable to the target row of the visible grid
    '!
    '! The order lives in the working copy (not in cables), so it is reordered
    '! before the row is moved in the grid.
    '!****************************************************************************
    Sub moveSelected(ByVal target As Integer)

        ' The target is a row index in the filtered grid. Cables hidden by the filters keep their
        ' places in _order, and the moved key is inserted just before or just after the key it
        ' lands on.
        If DataGridView1.CurrentRow Is Nothing Then Return
        Dim idx As Integer = DataGridView1.CurrentRow.Index
        If target < 0 OrElse target >= DataGridView1.Rows.Count OrElse target = idx Then Return
        DataGridView1.EndEdit()
        Dim key As Integer = DataGridView1.Rows(idx).Cells(Me.key.Index).Value
        Dim overKey As Integer = DataGridView1.Rows(target).Cells(Me.key.Index).Value
        _order.Remove(key)
        Dim oi As Integer = _order.IndexOf(overKey)
        ' Example: _order [5,3,8,1] with 3 filtered out. Moving key 1 from row 2 to row 0 removes
        ' 1, finds 5 at 0 and inserts there, giving [1,5,3,8]. Moving key 5 from row 0 to row 1
        ' instead gives [3,8,1], finds 8 at 1 and inserts at 2, giving [3,8,5,1].
        _order.Insert(If(target < idx, oi, oi + 1), key)
        Dim saved As DataGridViewRow = DataGridView1.Rows(idx)
        Dim top As Integer = DataGridView1.FirstDisplayedScrollingRowIndex
        ' The existing row object is moved rather than the whole grid being refilled; _filling
        ' keeps the remove and insert from raising write-backs.
        _filling = True
        DataGridView1.Rows.RemoveAt(idx)
        DataGridView1.Rows.Insert(target, saved)
        _filling = False
        ' The selection follows the moved row.
        DataGridView1.CurrentCell = saved.Cells(Me.Cable.Index)
        Dim vis As Integer = DataGridView1.DisplayedRowCount(False)
        ' The scroll position is restored unless the target lies outside the rows that were
        ' visible. With top 10 and 5 rows displayed (10 to 14), a target of 16 scrolls to 12 so
        ' that the row is the last one shown.
        If top < 0 OrElse target < top Then
            DataGridView1.FirstDisplayedScrollingRowIndex = target
        ElseIf target >= top + vis Then
            DataGridView1.FirstDisplayedScrollingRowIndex = Math.Max(0, target - vis + 1)
        Else
            DataGridView1.FirstDisplayedScrollingRowIndex = top
        End If

    End Sub

    Private Sub ButtonMoveTop_Click(sender As Object, e As EventArgs) Handles ButtonMoveTop.Click

        moveSelected(0)

    End Sub

    Private Sub ButtonMoveUp_Click(sender As Object, e As EventArgs) Handles ButtonMoveUp.Click

        If DataGridView1.CurrentRow Is Nothing Then Return
        ' On row 0 this passes -1, which moveSelected rejects, just as Down on the last row passes
        ' Rows.Count.
        moveSelected(DataGridView1.CurrentRow.Index - 1)

    End Sub

    Private Sub ButtonMoveDown_Click(sender As Object, e As EventArgs) Handles ButtonMoveDown.Click

        If DataGridView1.CurrentRow Is Nothing Then Return
        moveSelected(DataGridView1.CurrentRow.Index + 1)

    End Sub

    '!*****************************************************************************
    '!
    '! name:      ButtonResetShown_Click()
    '!
    '! function:  reset the cables shown in the grid (all of the current
    '!            standard/material filters) back to the library order and
    '!            visibility, keeping the user descriptions
    '!
    '! The shown cables keep the positions they hold in the list and are sorted
    '! among them by library index. The change lands in the working copy only:
    '! it is committed when OK is pressed, Cancel discards it.
    '!****************************************************************************
    Private Sub ButtonResetShown_Click(sender As Object, e As EventArgs) Handles ButtonResetShown.Click

        ' The shown cables' slots in _order are refilled with the same keys in ascending index
        ' order and unhidden. For example, _order [9,4,2,7] with 9 and 2 shown has slots [0,2] and
        ' sorted keys [2,9], which gives [2,4,9,7].
        If DataGridView1.Rows.Count = 0 Then Return
        Dim filterText As String = ComboBoxStandardFilter.SelectedItem & ", " & If(RadioButtonAl.Checked, "Al", "Cu")
        If MessageBox.Show("Reset the " & CStr(DataGridView1.Rows.Count) & " cables shown (" & filterText & ")?" & vbCrLf & vbCrLf & "They will be shown again and go back to the library order. Other cables and the user descriptions are kept." & vbCrLf & "The reset is saved when you press OK; Cancel keeps the current list.", "Reset shown cables", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Return
        DataGridView1.EndEdit()
        Dim shownKeys As New List(Of Integer)
        For Each row As DataGridViewRow In DataGridView1.Rows
            shownKeys.Add(row.Cells(key.Index).Value)
        Next
        Dim positions As New List(Of Integer)
        For i As Integer = 0 To _order.Count - 1
            ' The grid lists hidden and visible cables alike, so this includes cables that are
            ' currently hidden.
            If shownKeys.Contains(_order(i)) Then positions.Add(i)
        Next
        shownKeys.Sort()
        For i As Integer = 0 To positions.Count - 1
            _order(positions(i)) = shownKeys(i)
            _hidden.Remove(shownKeys(i))
        Next
        reloadList()

    End Sub

    Private Sub ButtonReset_Click(sender As Object, e As EventArgs) Handles ButtonReset.Click

        If MessageBox.Show("Reset the cable list for all standards, Cu and Al?" & vbCrLf & vbCrLf & "Every cable will be shown again and the order will go back to the library order. User descriptions are kept." & vbCrLf & "The reset is saved when you press OK; Cancel keeps the current list.", "Reset cable list", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Return
        DataGridView1.EndEdit()
        ' Ascending index order, not the CableRank order that loadWorkingCopy uses; _desc is
        ' untouched because its keys are the same indices.
        _order = New List(Of Integer)(Enumerable.Range(0, cables.Count))
        _hidden.Clear()
        reloadList()

    End Sub

    '!*****************************************************************************
    '!
    '! name:      ButtonExport_Click()
    '!
    '! function:  export cable file as user wants
    '!
    '!****************************************************************************
    Private Sub ButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExport.Click
        Dim sfd As New SaveFileDialog()
        sfd.Filter = "EOM Data|*.eomdat"
        sfd.FileName = "eom_cable_description.eomdat"
        If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The export writes the working copy, including edits not yet confirmed with OK,
                ' and leaves the custom cable file untouched.
                DataGridView1.EndEdit()
                WriteFile(sfd.FileName)
                MessageBox.Show("Successful export", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error exporting:" & ex.Message(), "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    '!*****************************************************************************
    '!
    '! name:      ButtonImport_Click()
    '!
    '! function:  import cable file as user wants
    '!
    '!****************************************************************************
    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Dim ofd As New OpenFileDialog()
        ofd.Filter = "EOM Data|*.eomdat"
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Only the root element name is checked before the file is copied.
                Dim xmlToRead As XDocument = XDocument.Load(ofd.FileName)
                If xmlToRead.Root.Name.ToString = "Cables" Then
                    ' the imported file replaces the custom cable file
                    System.IO.File.Copy(ofd.FileName, GlobalData.CustomCableDescriptin_File, True)
                    LoadCustomCableFile(GlobalData.CustomCableDescriptin_File)
                    loadWorkingCopy()
                    reloadList()
                    MessageBox.Show("Successful import", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("File not correct", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                MessageBox.Show("Error:" & ex.Message(), "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click

        ' Saving first means labels are refreshed from the committed list; Cancel afterwards
        ' cannot undo that save.
        Cursor = Cursors.WaitCursor
        save()
        ' Each Disable call returns a token that must be passed back to the matching Enable call
        ' below.
        Dim redrawGuid As Guid = _main._schematics_control._ptr_root.DisableRedraw()
        Dim layoutGuid As Guid = _main._schematics_control._ptr_root.DisableLayout()
        For Each x As PelmeRa.RootContainer.BoardInfo In _main._schematics_control._ptr_root.getAllBoards(_main.MultiThreadDbs, PelmeRa.RootContainer.BoardInfo.EnumSortingTypeForBoards.None, Nothing, False)
            If Not x.DB Is Nothing Then
                DirectCast(x.DB, element).RefreshCableShortDescription()
                DirectCast(x.Group, PelmeRa.Primitives.CircuitOM).CableSymbolization(False, True)
                ' When a board's tree node carries a switchboard, its next and previous
                ' switchboards are refreshed as well.
                If TypeOf DirectCast(x.DB, ElectricalOMCommon.Tree.TreeNode).Tag Is PelmeRa.Primitives.SwitchBoardOM Then
                    Dim ptr_switchboard As PelmeRa.Primitives.SwitchBoardOM = DirectCast(DirectCast(x.DB, ElectricalOMCommon.Tree.TreeNode).Tag, PelmeRa.Primitives.SwitchBoardOM)
                    If ptr_switchboard.SwitchboardNext IsNot Nothing Then
                        DirectCast(ptr_switchboard.SwitchboardNext.TreeNode, element).RefreshCableShortDescription()
                        ptr_switchboard.SwitchboardNext.CableSymbolization(False, True)
                    End If
                    If ptr_switchboard.SwitchboardPrevious IsNot Nothing Then
                        DirectCast(ptr_switchboard.SwitchboardPrevious.TreeNode, element).RefreshCableShortDescription()
                        ptr_switchboard.SwitchboardPrevious.CableSymbolization(False, True)
                    End If
                End If
            End If
            ' Each way of the board gets the same refresh of its short description and symbol.
            For Each y As PelmeRa.Primitives.CircuitOM In x.Ways
                DirectCast(y.TreeNode, element).RefreshCableShortDescription()
                y.CableSymbolization(False, True)
            Next
        Next

        ' Redraw is re-enabled before layout, each with its own token.
        _main._schematics_control._ptr_root.EnableRedraw(redrawGuid, True)
        _main._schematics_control._ptr_root.EnableLayout(layoutGuid)

        Cursor = Cursors.Default

    End Sub

    Private Sub CableDescriptions_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        ' Clearing the reference here means the form no longer holds the main window once it
        ' closes.
        _main = Nothing
    End Sub
End Class
