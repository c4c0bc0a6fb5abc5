' Groups the main form's element and supply tree nodes by status in a tool window, filters them by
' search text, and lets the user assign a status to chosen nodes or select them in the main tree.
' RefreshLookup rebuilds the status buckets from the project's statuses and the main form's status
' nodes, refills the status grid and the status combo, then calls _applySearch. That hides
' non-matching status rows, reselects one and calls _fillElements to list its nodes. Several
' parallel lists mirror control contents by index, and _filling mutes the status grid's selection
' handler while rows are rebuilt. Before acting on nodes, the handlers check that each node is
' still in a tree; if one is not, the lookup is rebuilt and the action is dropped.
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports ElectricalOMCommon

Public Class StatusLookup

    Private ReadOnly _main As main
    ''' <summary>
    ''' Nodes keyed by status id. A node whose status id is not among the project's statuses is
    ''' filed under 0, the undefined status.
    ''' </summary>
    Private ReadOnly _byStatus As New Dictionary(Of Integer, List(Of Tree.TreeNode))
    ''' <summary>
    ''' Display text for each node, cached at refresh time and used both for search matching and for
    ''' the element grid rows.
    ''' </summary>
    Private ReadOnly _texts As New Dictionary(Of Tree.TreeNode, String)
    ''' <summary>
    ''' Status id for each status grid row, at the same index as the row; the undefined row is
    ''' always index 0 with id 0.
    ''' </summary>
    Private ReadOnly _rowIds As New List(Of Integer)
    Private ReadOnly _rowNames As New List(Of String)
    ''' <summary>
    ''' Nodes in element grid order, so an element grid row index is also an index into this list.
    ''' </summary>
    Private ReadOnly _listed As New List(Of Tree.TreeNode)
    ''' <summary>
    ''' Parallel to StatusCombo.Items; Color.Empty marks the undefined entry, which
    ''' StatusCombo_DrawItem draws without a swatch.
    ''' </summary>
    Private ReadOnly _comboIds As New List(Of Integer)
    Private ReadOnly _comboColours As New List(Of Color)
    ''' <summary>
    ''' True while the status grid or the combo is being refilled, so StatusGrid_SelectionChanged
    ''' does not refill the element grid halfway through a rebuild; _applySearch calls _fillElements
    ''' itself once it is done.
    ''' </summary>
    Private _filling As Boolean

    Public Sub New(ByVal m As main)
        _main = m
        ' Any other language code gets the Greek captions.
        Dim en As Boolean = (Electrical2OMeditionFunctions.lang = "_en")

        Me.AutoScaleDimensions = New Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.ClientSize = New Drawing.Size(719, 447)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Text = If(en, "Status Lookup", "Αναζήτηση κατάστασης")

        SearchLabel = New Label() With {
            .AutoSize = True,
            .Location = New Drawing.Point(12, 24),
            .Text = If(en, "Search", "Αναζήτηση")}
        TextBoxSearch = New TextBox() With {
            .BorderStyle = BorderStyle.FixedSingle,
            .Location = New Drawing.Point(70, 21),
            .Size = New Drawing.Size(194, 23)}

        StatusGrid = New DataGridView() With {
            .Location = New Drawing.Point(12, 50),
            .Size = New Drawing.Size(252, 385),
            .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False,
            .AllowUserToResizeRows = False,
            .RowHeadersVisible = False,
            .MultiSelect = False,
            .ReadOnly = True,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .BackgroundColor = Color.White,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        StatusGrid.Columns.Add(New DataGridViewTextBoxColumn() With {
            .HeaderText = If(en, "Status", "Κατάσταση"),
            .FillWeight = 60.0F,
            .SortMode = DataGridViewColumnSortMode.NotSortable})
        Dim swatchColumn As New DataGridViewImageColumn() With {
            .HeaderText = If(en, "Colour", "Χρώμα"),
            .FillWeight = 20.0F,
            .ImageLayout = DataGridViewImageCellLayout.Normal}
        ' With no null image, the undefined row, which has no swatch bitmap, shows an empty cell
        ' rather than the grid's default missing-image picture.
        swatchColumn.DefaultCellStyle.NullValue = Nothing
        StatusGrid.Columns.Add(swatchColumn)
        StatusGrid.Columns.Add(New DataGridViewTextBoxColumn() With {
            .HeaderText = If(en, "Elements", "Στοιχεία"),
            .FillWeight = 20.0F,
            .SortMode = DataGridViewColumnSortMode.NotSortable})

        ElementGrid = New DataGridView() With {
            .Location = New Drawing.Point(270, 12),
            .Size = New Drawing.Size(437, 392),
            .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False,
            .AllowUserToResizeRows = False,
            .RowHeadersVisible = False,
            .ReadOnly = True,
            .MultiSelect = True,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .BackgroundColor = Color.White,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        ElementGrid.Columns.Add(New DataGridViewTextBoxColumn() With {
            .HeaderText = If(en, "Element", "Στοιχείο"),
            .SortMode = DataGridViewColumnSortMode.NotSortable})
        ' This button column is column index 1, which ElementGrid_CellContentClick checks for.
        ElementGrid.Columns.Add(New DataGridViewButtonColumn() With {
            .HeaderText = " ",
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None,
            .Width = 80,
            .FlatStyle = FlatStyle.Popup,
            .Text = If(en, "Select", "Επιλογή"),
            .UseColumnTextForButtonValue = True})

        StatusLabel = New Label() With {
            .AutoSize = True,
            .Location = New Drawing.Point(270, 415),
            .Text = If(en, "Status", "Κατάσταση")}
        ' Owner drawing lets StatusCombo_DrawItem paint a colour swatch beside each status name.
        StatusCombo = New ComboBox() With {
            .DropDownStyle = ComboBoxStyle.DropDownList,
            .Location = New Drawing.Point(340, 411),
            .Size = New Drawing.Size(170, 23),
            .DrawMode = DrawMode.OwnerDrawFixed}
        SetButton = New Button() With {
            .Text = If(en, "Set", "Ορισμός"),
            .Size = New Drawing.Size(80, 25),
            .Location = New Drawing.Point(516, 410),
            .FlatStyle = FlatStyle.Popup}
        SelectAllButton = New Button() With {
            .Text = If(en, "Select all", "Επιλογή όλων"),
            .Size = New Drawing.Size(100, 25),
            .Location = New Drawing.Point(607, 410),
            .FlatStyle = FlatStyle.Popup}

        Me.Controls.AddRange(New Control() {
            SearchLabel, TextBoxSearch, StatusGrid, ElementGrid,
            StatusLabel, StatusCombo, SetButton, SelectAllButton})

        If Not Functions._MainForm Is Nothing Then
            Me.Icon = Functions._MainForm.Icon
            Me.ShowIcon = True
        End If
    End Sub

    Private Sub StatusLookup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _centreOnMain()
        RefreshLookup()
    End Sub

    Private Sub _centreOnMain()
        Dim parentBounds As Rectangle = _main.RectangleToScreen(_main.ClientRectangle)
        Dim workingArea As Rectangle = Screen.FromRectangle(parentBounds).WorkingArea
        ' Centres the window over the main form's client area, then clamps it to that screen's
        ' working area. For example, a client area at left 100 with width 800 and a window 736
        ' wide gives x = 100 + 64 \ 2 = 132.
        Dim x As Integer = parentBounds.Left + (parentBounds.Width - Me.Width) \ 2
        Dim y As Integer = parentBounds.Top + (parentBounds.Height - Me.Height) \ 2
        x = Math.Max(workingArea.Left, Math.Min(x, workingArea.Right - Me.Width))
        y = Math.Max(workingArea.Top, Math.Min(y, workingArea.Bottom - Me.Height))
        Me.Location = New Point(x, y)
    End Sub

    Friend Sub RefreshLookup()
        If Me.IsDisposed Then Return
        ' Read before the rows are cleared so the same status row can be reselected afterwards; -1
        ' means none was selected.
        Dim keepId As Integer = _selectedId()

        _byStatus.Clear()
        _texts.Clear()
        Dim statuses As List(Of ElementStatus) = _main.ProjectData.GetElementStatuses()
        Dim known As New HashSet(Of Integer)(statuses.Select(Function(s) s.Id))
        For Each n As Tree.TreeNode In _main.AllStatusNodes()
            If TypeOf n Is element OrElse TypeOf n Is supply Then
                ' Unknown status ids fall into the undefined bucket, so every element or supply is
                ' counted in exactly one row.
                Dim statusId As Integer = If(known.Contains(n._Status), n._Status, 0)
                Dim bucket As List(Of Tree.TreeNode) = Nothing
                If Not _byStatus.TryGetValue(statusId, bucket) Then
                    bucket = New List(Of Tree.TreeNode)()
                    _byStatus.Add(statusId, bucket)
                End If
                bucket.Add(n)
                ' Elements are described together with their parent; supplies use the plain node
                ' text.
                _texts(n) = If(TypeOf n Is element, DirectCast(n, element).GetDescriptionWithParent(False), n.Text)
            End If
        Next

        _filling = True
        StatusGrid.SuspendLayout()
        StatusGrid.Rows.Clear()
        _rowIds.Clear()
        _rowNames.Clear()
        ' The undefined row is added before the project statuses, so it keeps index 0 and its
        ' count includes nodes with unknown ids.
        _addStatusRow(0, ElementStatus.UndefinedName(), Nothing)
        For Each s As ElementStatus In statuses
            _addStatusRow(s.Id, s.Name, main.StatusSwatch(s))
        Next
        StatusGrid.ResumeLayout()

        ' Captured before the combo is cleared, so the user's chosen target status survives a
        ' refresh.
        Dim chosenId As Integer = If(StatusCombo.SelectedIndex >= 0, _comboIds(StatusCombo.SelectedIndex), -1)
        StatusCombo.Items.Clear()
        _comboIds.Clear()
        _comboColours.Clear()
        StatusCombo.Items.Add(ElementStatus.UndefinedName())
        _comboIds.Add(0)
        _comboColours.Add(Color.Empty)
        For Each s As ElementStatus In statuses
            StatusCombo.Items.Add(s.Name)
            _comboIds.Add(s.Id)
            _comboColours.Add(s.StatusColor)
        Next
        Dim comboIndex As Integer = _comboIds.IndexOf(chosenId)
        ' If the chosen status no longer exists, or nothing was chosen, the first real status is
        ' used, falling back to undefined when the project has none. For example, a deleted id 5
        ' gives IndexOf = -1, so index 1 is chosen.
        If comboIndex < 0 Then comboIndex = If(_comboIds.Count > 1, 1, 0)
        StatusCombo.SelectedIndex = comboIndex
        _filling = False

        _applySearch(keepId)
    End Sub

    Private Sub _addStatusRow(ByVal id As Integer, ByVal name As String, ByVal swatch As Bitmap)
        Dim nodes As List(Of Tree.TreeNode) = Nothing
        _byStatus.TryGetValue(id, nodes)
        ' The third cell is the bucket size, 0 when the status has no nodes.
        StatusGrid.Rows.Add(name, swatch, If(nodes Is Nothing, 0, nodes.Count))
        _rowIds.Add(id)
        _rowNames.Add(If(name, ""))
    End Sub

    Private Function _selectedId() As Integer
        If StatusGrid Is Nothing OrElse StatusGrid.SelectedRows.Count = 0 Then Return -1
        Dim row As Integer = StatusGrid.SelectedRows(0).Index
        If row < 0 OrElse row >= _rowIds.Count Then Return -1
        Return _rowIds(row)
    End Function

    Private Function _search() As String
        Return TextBoxSearch.Text.Trim()
    End Function

    ''' <summary>
    ''' An empty search term matches everything, even null text. Otherwise the match is a
    ''' case-insensitive ordinal substring test, and null text never matches.
    ''' </summary>
    Private Shared Function _contains(ByVal text As String, ByVal t As String) As Boolean
        Return t.Length = 0 OrElse (Not (text Is Nothing) AndAlso text.IndexOf(t, StringComparison.OrdinalIgnoreCase) >= 0)
    End Function

    Private Function _elementsShown(ByVal row As Integer) As List(Of Tree.TreeNode)
        Dim shown As New List(Of Tree.TreeNode)()
        Dim nodes As List(Of Tree.TreeNode) = Nothing
        ' A status with no bucket yields an empty list.
        If Not _byStatus.TryGetValue(_rowIds(row), nodes) Then Return shown

        Dim t As String = _search()
        ' If the status name itself matches, the whole bucket is shown; otherwise only nodes whose
        ' own text matches. For example, searching "fail" against a status named "Failed" lists
        ' all of its nodes.
        Dim statusMatches As Boolean = _contains(_rowNames(row), t)
        For Each n As Tree.TreeNode In nodes
            If statusMatches OrElse _contains(_texts(n), t) Then shown.Add(n)
        Next
        Return shown
    End Function

    Private Sub _applySearch(ByVal keepId As Integer)
        _filling = True
        StatusGrid.SuspendLayout()
        ' The current cell is cleared before rows are hidden, and the kept row is made current
        ' again below.
        StatusGrid.CurrentCell = Nothing
        Dim t As String = _search()
        Dim keep As DataGridViewRow = Nothing
        Dim first As DataGridViewRow = Nothing
        For Each row As DataGridViewRow In StatusGrid.Rows
            ' A row stays visible when the search is empty, when its name matches, or when at
            ' least one of its nodes matches.
            Dim match As Boolean = (t.Length = 0 OrElse _contains(_rowNames(row.Index), t) OrElse _elementsShown(row.Index).Count > 0)
            row.Visible = match
            If match Then
                If first Is Nothing Then first = row
                If _rowIds(row.Index) = keepId Then keep = row
            End If
        Next
        ' The previously selected status is kept if it is still visible; otherwise the first
        ' visible row is used. If no row is visible, nothing is selected and the element grid
        ' empties.
        If keep Is Nothing Then keep = first
        If Not keep Is Nothing Then
            StatusGrid.CurrentCell = keep.Cells(0)
            keep.Selected = True
        End If
        StatusGrid.ResumeLayout()
        _filling = False

        _fillElements()
    End Sub

    Private Sub _fillElements()
        _listed.Clear()
        ElementGrid.SuspendLayout()
        ElementGrid.Rows.Clear()
        If StatusGrid.SelectedRows.Count > 0 Then
            For Each n As Tree.TreeNode In _elementsShown(StatusGrid.SelectedRows(0).Index)
                _listed.Add(n)
                ElementGrid.Rows.Add(_texts(n))
            Next
        End If
        ' No element starts out selected, so Set stays disabled until the user picks rows.
        ElementGrid.ClearSelection()
        ElementGrid.ResumeLayout()
        SelectAllButton.Enabled = (_listed.Count > 0)
        _enableSet()
    End Sub

    Private Sub StatusCombo_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles StatusCombo.DrawItem
        e.DrawBackground()
        If e.Index >= 0 AndAlso e.Index < _comboIds.Count Then
            ' The swatch is a square of item height minus 6, at least 6 pixels, inset 3 pixels
            ' from the left and centred vertically. For example, an item height of 17 gives an
            ' 11-pixel square with a 3-pixel top offset.
            Dim swatchSize As Integer = Math.Max(e.Bounds.Height - 6, 6)
            Dim swatch As New Rectangle(e.Bounds.Left + 3, e.Bounds.Top + (e.Bounds.Height - swatchSize) \ 2, swatchSize, swatchSize)
            Dim colour = _comboColours(e.Index)
            If Not colour.IsEmpty Then
                Using brush As New SolidBrush(colour)
                    e.Graphics.FillRectangle(brush, swatch)
                End Using
                e.Graphics.DrawRectangle(Pens.Gray, swatch)
            End If
            ' The text starts 5 pixels past the swatch area even for the undefined entry, so all
            ' names line up.
            Dim textBounds As New Rectangle(swatch.Right + 5, e.Bounds.Top, Math.Max(e.Bounds.Right - swatch.Right - 5, 0), e.Bounds.Height)
            ' NoPrefix makes an ampersand in a status name show literally instead of as a
            ' mnemonic.
            TextRenderer.DrawText(e.Graphics, StatusCombo.Items(e.Index).ToString(), e.Font, textBounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
        End If
        e.DrawFocusRectangle()
    End Sub

    Private Sub _enableSet()
        SetButton.Enabled = (ElementGrid.SelectedRows.Count > 0 AndAlso StatusCombo.SelectedIndex >= 0)
    End Sub

    ''' <summary>
    ''' Shared by element selection and combo changes, since both affect whether Set can run.
    ''' </summary>
    Private Sub ElementGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ElementGrid.SelectionChanged, StatusCombo.SelectedIndexChanged
        _enableSet()
    End Sub

    Private Function _selectedElements() As List(Of Tree.TreeNode)
        Dim indexes As New List(Of Integer)()
        For Each row As DataGridViewRow In ElementGrid.SelectedRows
            If row.Index >= 0 AndAlso row.Index < _listed.Count Then indexes.Add(row.Index)
        Next
        ' The order of SelectedRows follows how the user selected them, so the indexes are sorted
        ' to return nodes in grid order. Indexes outside _listed are dropped.
        indexes.Sort()
        Return indexes.Select(Function(i) _listed(i)).ToList()
    End Function

    Private Sub SetButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetButton.Click
        If StatusCombo.SelectedIndex < 0 Then Return
        Dim nodes As List(Of Tree.TreeNode) = _selectedElements()
        If nodes.Count = 0 Then Return
        For Each n As Tree.TreeNode In nodes
            ' One detached node refreshes the lookup and cancels the whole assignment, so no
            ' partial update is made.
            If _stale(n) Then Return
        Next
        ' Id 0 assigns the undefined status.
        _main.SetElementStatus(_comboIds(StatusCombo.SelectedIndex), nodes)
    End Sub

    Private Sub StatusGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles StatusGrid.SelectionChanged
        If _filling Then Return
        _fillElements()
    End Sub

    Private Sub TextBoxSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxSearch.TextChanged
        ' Passes the current status so it stays selected if the new search still shows it.
        _applySearch(_selectedId())
    End Sub

    ''' <summary>
    ''' A node with no TreeView has left the main tree. RefreshLookup rebuilds _listed, so callers
    ''' must stop at once when this returns True; SelectAllButton_Click's loop over _listed would
    ''' otherwise continue over a changed list.
    ''' </summary>
    Private Function _stale(ByVal n As Tree.TreeNode) As Boolean
        If Not (n.TreeView Is Nothing) Then Return False
        RefreshLookup()
        Return True
    End Function

    Private Sub ElementGrid_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles ElementGrid.CellContentClick
        ' Only clicks on the Select button column act; header clicks and text cells are ignored.
        If e.RowIndex < 0 OrElse e.RowIndex >= _listed.Count OrElse e.ColumnIndex <> 1 Then Return
        Dim n As Tree.TreeNode = _listed(e.RowIndex)
        If _stale(n) Then Return
        _main.TreeView1.SelectedNode = n
    End Sub

    Private Sub SelectAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectAllButton.Click
        If _listed.Count = 0 Then Return
        For Each n As Tree.TreeNode In _listed
            If _stale(n) Then Return
        Next
        ElementGrid.SelectAll()
        ' Passes a copy, because _listed is cleared by every refresh.
        _main.SelectNodesInTree(New List(Of Tree.TreeNode)(_listed))
    End Sub

End Class
