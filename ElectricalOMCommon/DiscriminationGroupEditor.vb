' A dialog that lets the user choose upstream and downstream device families from a manufacturer's
' XML, then builds a grid with one column per upstream current rating and one row per downstream
' rating, every cell starting at zero. The load handler fills each pick list in step with Famelies
' or DeviceIns, so a list-box index is also an index into those lists. The add and remove handlers
' depend on that to keep Ups, UpsIns and Downs parallel to ListBoxUp and ListBoxDown. Manufacture
' and AddDevicewithSettings must be set before the form loads. ButtonCreateTable builds the grid
' from the current choices, and ButtonAddColumn extends it.
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon.DeviceFamely
Imports OMControls
Public Class DiscriminationGroupEditor
    ''' <summary>
    ''' Entry k matches ListBoxUp item k; used only when AddDevicewithSettings is False.
    ''' </summary>
    Friend Ups As List(Of DeviceFamelyXBinder) = New List(Of DeviceFamelyXBinder)
    ''' <summary>
    ''' Replaces Ups when AddDevicewithSettings is True, with the same alignment to ListBoxUp.
    ''' </summary>
    Friend UpsIns As List(Of DeviceInXBinder) = New List(Of DeviceInXBinder)
    Friend Downs As List(Of DeviceFamelyXBinder) = New List(Of DeviceFamelyXBinder)
    ''' <summary>
    ''' Holds every family in load order, aligned with ListBoxDownAdd and, outside settings mode,
    ''' with ListBoxUpAdd.
    ''' </summary>
    Friend Famelies As List(Of DeviceFamelyXBinder) = New List(Of DeviceFamelyXBinder)
    ''' <summary>
    ''' Holds only devices that have settings, aligned with ListBoxUpAdd in settings mode.
    ''' </summary>
    Friend DeviceIns As List(Of DeviceInXBinder) = New List(Of DeviceInXBinder)
    Friend Manufacture As ManufactureXBinder

    ''' <summary>
    ''' Decides at load time whether upstream entries are whole families or single rated devices
    ''' with settings.
    ''' </summary>
    Friend AddDevicewithSettings As Boolean = False

    Public Sub New()
        InitializeComponent()
        DataGridViewControlHelper.CreateTopLeftHeaderCells(Me)
    End Sub

    Private Sub DiscriminationGroupEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each de As XElement In Manufacture.x.Elements()
            Dim ty As New DeviceTypeXBinder(de)
            For Each f As DeviceFamelyXBinder In ty.DeviceFamelyXBinders
                ' In settings mode one family may add several upstream entries or none, so the two
                ' pick lists no longer line up; a family with 16 A and 25 A devices that have
                ' settings adds "F - 16A" and "F - 25A".
                If AddDevicewithSettings = True Then
                    For Each Din As DeviceInXBinder In f.DeviceInXBinders
                        If Din.HasSettings Then
                            ListBoxUpAdd.Items.Add(f.Name & " - " & Din.Rating & "A")
                            DeviceIns.Add(Din)
                        End If
                    Next
                Else
                    ListBoxUpAdd.Items.Add(f.Type.ToString & " - " & f.Name)
                End If
                ListBoxDownAdd.Items.Add(f.Type.ToString & " - " & f.Name)
                Famelies.Add(f)
            Next
        Next
        ' If either pick list is empty, nothing can be selected, so the dialog cancels itself.
        If ListBoxUpAdd.Items.Count = 0 Or ListBoxDownAdd.Items.Count = 0 Then
            MessageBox.Show("No items")
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
    Private Sub ButtonAddUp_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAddUp.Click
        ' The selected index is used directly into DeviceIns or Famelies, which is valid only
        ' because of the load-time alignment; adding the same item twice stores it twice.
        For Each i As Integer In ListBoxUpAdd.SelectedIndices
            ListBoxUp.Items.Add(ListBoxUpAdd.Items(i))
            If AddDevicewithSettings Then
                UpsIns.Add(DeviceIns(i))
            Else
                Ups.Add(Famelies(i))
            End If
        Next
    End Sub
    Private Sub ButtonRemoveUp_Click(sender As System.Object, e As System.EventArgs) Handles ButtonRemoveUp.Click
        ' Removes only the single SelectedIndex, and removes from the data list first because
        ' deleting the list-box item changes the selection.
        If ListBoxUp.SelectedIndex >= 0 Then
            If AddDevicewithSettings Then
                UpsIns.RemoveAt(ListBoxUp.SelectedIndex)
            Else
                Ups.RemoveAt(ListBoxUp.SelectedIndex)
            End If
            ListBoxUp.Items.RemoveAt(ListBoxUp.SelectedIndex)
        End If
    End Sub
    Private Sub ButtonAddDown_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAddDown.Click
        For Each i As Integer In ListBoxDownAdd.SelectedIndices
            ListBoxDown.Items.Add(ListBoxDownAdd.Items(i))

            ' Famelies is valid here in both modes because ListBoxDownAdd always gets exactly one
            ' entry per family.
            Downs.Add(Famelies(i))
        Next
    End Sub
    Private Sub ButtonRemDown_Click(sender As System.Object, e As System.EventArgs) Handles ButtonRemDown.Click
        If ListBoxDown.SelectedIndex >= 0 Then
            Downs.RemoveAt(ListBoxDown.SelectedIndex)
            ListBoxDown.Items.RemoveAt(ListBoxDown.SelectedIndex)
        End If
    End Sub
    Friend commonUpRatings As List(Of Double) = New List(Of Double)
    Friend commonDownRatings As List(Of Double) = New List(Of Double)
    Private Sub ButtonCreateTable_Click(sender As Object, e As EventArgs) Handles ButtonCreateTable.Click
        ' Both lists are rebuilt on every click, discarding any columns added through
        ' ButtonAddColumn.
        commonUpRatings.Clear()
        commonDownRatings.Clear()
        If AddDevicewithSettings Then
            ' In settings mode only the first chosen device's rating becomes a column.
            If UpsIns.Count > 0 Then
                commonUpRatings.Add(UpsIns(0).Rating)
            End If
        Else
            For Each fup As DeviceFamelyXBinder In Ups
                For Each di As DeviceInXBinder In fup.DeviceInXBinders
                    ' Exact Double equality removes duplicates; families rated {16, 25} and {25,
                    ' 32} give 16, 25, 32.
                    If commonUpRatings.Contains(di.Rating) = False Then
                        commonUpRatings.Add(di.Rating)
                    End If
                Next
            Next
        End If
        For Each fup As DeviceFamelyXBinder In Downs
            For Each di As DeviceInXBinder In fup.DeviceInXBinders
                If commonDownRatings.Contains(di.Rating) = False Then
                    commonDownRatings.Add(di.Rating)
                End If
            Next
        Next
        ' Sorting makes columns and rows run from the smallest rating upward.
        commonUpRatings.Sort()
        commonDownRatings.Sort()
        dg.Rows.Clear()
        dg.Columns.Clear()
        For Each d As Double In commonUpRatings
            ' Column name has the form "In_25" and header text 25; ButtonAddColumn looks for
            ' duplicates by this name format.
            dg.Columns.Add("In_" & d, d)
        Next
        ' Without upstream ratings there are no columns to hold cells, so the grid is left empty.
        If dg.Columns.Count = 0 Then Exit Sub
        For Each d As Double In commonDownRatings
            Dim row = New Object(dg.Columns.Count) {}
            For c As Integer = 0 To dg.Columns.Count - 1
                row(c) = 0
            Next
            Dim index = dg.Rows.Add(row)
            ' The row header shows the downstream rating, for example "40".
            dg.Rows(index).HeaderCell.Value = d.ToString
        Next
    End Sub

    Private Sub CopyToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem1.Click
        Dim p As ToolStripMenuItem = sender
        ' The context menu's SourceControl tells which grid was right-clicked.
        Dim owner As ContextMenuStrip = p.Owner
        CopyClipboard(owner.SourceControl)
    End Sub
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        Dim p As ToolStripMenuItem = sender
        ' Paste always targets dg, whichever control opened the menu.
        PasteClipboardValue()
    End Sub
    Private Sub DeleteToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim p As ToolStripMenuItem = sender
        Dim owner As ContextMenuStrip = p.Owner
        Dim dvg As DataGridView = owner.SourceControl
        ' Clears every row of the source grid; its columns and commonUpRatings are kept.
        dvg.Rows.Clear()
    End Sub
    Private Sub CopyClipboard(ByVal dgData As DataGridView)
        ' GetClipboardContent returns Nothing when no cell is selected, so the clipboard is set
        ' only when something is selected.
        Dim dataToClipboard As System.Windows.Forms.DataObject = dgData.GetClipboardContent()
        If dataToClipboard IsNot Nothing Then Clipboard.SetDataObject(dataToClipboard)
    End Sub
    Private Sub KeyPaste(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dg.KeyDown
        Select Case True
            ' Select Case True runs the first true case; only Ctrl+V is handled.
            Case e.KeyCode = Keys.V AndAlso e.Control
                PasteClipboardValue()
        End Select
    End Sub
    Private Sub CopyToClipboard()
        Dim dataToClipboard As System.Windows.Forms.DataObject = dg.GetClipboardContent()
        If dataToClipboard IsNot Nothing Then Clipboard.SetDataObject(dataToClipboard)
    End Sub
    Private Sub PasteClipboardValue()
        If dg.SelectedCells.Count = 0 Then
            MessageBox.Show(
             "Please select a cell", "Paste",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning)
            Return
        End If
        Dim startCell As DataGridViewCell = GetStartCell(dg)
        ' The clipboard text is parsed into line index, then field index, then text.
        Dim clipboardValue As Dictionary(Of Integer, Dictionary(Of Integer, String)) = ClipBoardValues(Clipboard.GetText())
        Dim iRowIndex As Integer = startCell.RowIndex
        For Each rowData As Integer In clipboardValue.Keys
            Dim iColumnIndex As Integer = startCell.ColumnIndex
            For Each colData As Integer In clipboardValue(rowData).Keys
                ' Values past the last row or column are dropped, and only selected cells take a
                ' value, so a 3x3 clipboard block pasted over a 2x2 selection writes 4 cells.
                If iColumnIndex <= dg.Columns.Count - 1 AndAlso iRowIndex <= dg.Rows.Count - 1 Then
                    Dim cell As DataGridViewCell = dg.Item(iColumnIndex, iRowIndex)
                    If cell.Selected Then cell.Value = clipboardValue(rowData)(colData)
                End If
                iColumnIndex += 1
            Next
            iRowIndex += 1
        Next
    End Sub
    Private Function GetStartCell(ByVal dgView As DataGridView) As DataGridViewCell
        If dgView.SelectedCells.Count = 0 Then Return Nothing
        ' Starting at the last row and column and keeping the minimum of each index gives the
        ' top-left corner; cells (row 2, col 3) and (row 4, col 1) give (row 2, col 1), even
        ' though that cell is not selected.
        Dim rowIndex As Integer = dgView.Rows.Count - 1
        Dim colIndex As Integer = dgView.Columns.Count - 1
        For Each dgvCell As DataGridViewCell In dgView.SelectedCells
            If dgvCell.RowIndex < rowIndex Then rowIndex = dgvCell.RowIndex
            If dgvCell.ColumnIndex < colIndex Then colIndex = dgvCell.ColumnIndex
        Next
        Return dgView.Item(colIndex, rowIndex)
    End Function
    Private Function ClipBoardValues(ByVal clipboardValue As String) As Dictionary(Of Integer, Dictionary(Of Integer, String))
        Dim copyValues As New Dictionary(Of Integer, Dictionary(Of Integer, String))
        ' Splitting on line feed alone leaves a carriage return on the last field of CRLF text,
        ' and a trailing newline adds an empty last line.
        Dim lines As String() = clipboardValue.Split(ControlChars.Lf)
        For i As Integer = 0 To lines.Length - 1
            copyValues(i) = New Dictionary(Of Integer, String)
            Dim lineContent As String() = lines(i).Split(ControlChars.Tab)
            If lineContent.Length = 0 Then
                copyValues(i)(0) = String.Empty
            Else
                For j As Integer = 0 To lineContent.Length - 1
                    copyValues(i)(j) = lineContent(j)
                Next
            End If
        Next
        Return copyValues
    End Function

    Private Sub dg_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellEndEdit
        'Solo valori
        If e.ColumnIndex < 0 Then Exit Sub
        Dim rowIndex As Integer = e.RowIndex
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' An OK result tells the caller to read the chosen lists and the grid.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonAddColumn_Click(sender As Object, e As EventArgs) Handles ButtonAddColumn.Click
        ' The text must be non-empty, numeric and greater than zero.
        If TextBoxSettingRating.Text.Length > 0 AndAlso IsNumeric(TextBoxSettingRating.Text) AndAlso CDbl(TextBoxSettingRating.Text) > 0 Then
            Dim newSet As Double = CDbl(TextBoxSettingRating.Text)

            For Each p As DataGridViewColumn In Me.dg.Columns
                ' Typing 25 matches the "In_25" column made by ButtonCreateTable.
                If p.Name = "In_" & newSet Then
                    MessageBox.Show("Setting exist!")
                    Exit Sub
                End If
            Next
            Dim newColumn As New DataGridViewColumn(New DataGridViewTextBoxCell())
            newColumn.Name = "In_" & newSet
            newColumn.HeaderText = newSet
            ' Inserting at 0 in both the grid and commonUpRatings keeps them in the same order,
            ' though no longer sorted: adding 40 to columns 16, 25 gives 40, 16, 25.
            Me.dg.Columns.Insert(0, newColumn)
            commonUpRatings.Insert(0, newSet)

            For Each p As DataGridViewRow In Me.dg.Rows
                ' Existing rows get 0 in the new first column, like the cells made by
                ' ButtonCreateTable.
                p.Cells(0).Value = 0
            Next
        End If
    End Sub
End Class
