' Edits a working list of element statuses and applies it to the project only when OK is pressed.
' On load, the project's statuses are cloned into the list, and the tree's nodes are counted per
' status id. The grid is then rebuilt from that list so that each row index equals its list index.
' Grid events and buttons change only the list. The OK handler resets nodes whose status id is no
' longer listed to 0 inside one undo step, then hands the list to the project. Cancel skips all of
' this, so the project's list stays as it was.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

''' <summary>Element statuses editor: a grid of the project's element statuses with name /
'''  colour / "standard colour" / element count columns, plus Add / Delete / Import / Export
'''  and a Legend button. Import reads a status-list XML and merges it into the set by
'''  matching the status name; Export writes the set out; Legend closes the dialog with OK
'''  and a request to insert the status legend (see <see cref="InsertLegendRequested"/>).
'''  On OK, every element whose status was deleted reverts to the undefined status.
''' </summary>
Partial Public Class ElementStatusEditor
    Inherits Form

    Private ReadOnly _main As main
    ''' <summary>
    ''' The grid rows mirror this list one to one and in order, so row indexes are used directly as
    ''' list indexes.
    ''' </summary>
    Private ReadOnly _list As New List(Of ElementStatus)   'working copy of the project's list
    ''' <summary>
    ''' Filled once on load and never updated afterwards, so deleting or adding a status does not
    ''' change the counts of the others.
    ''' </summary>
    Private ReadOnly _usage As New Dictionary(Of Integer, Integer)  'status id -> element count (current tree memory)
    ''' <summary>
    ''' Next id to give to an added or imported status; it is incremented after each use so that ids
    ''' stay unique within the session.
    ''' </summary>
    Private _nextId As Integer
    ''' <summary>
    ''' Set only by the Legend button and read through InsertLegendRequested.
    ''' </summary>
    Private _insertLegend As Boolean

    ''' <summary>
    ''' These indexes must match the order in which the constructor adds the four columns.
    ''' </summary>
    Private Const ColName As Integer = 0, ColColor As Integer = 1, ColStandard As Integer = 2, ColUsed As Integer = 3

    Public Sub New(ByVal m As main)
        _main = m
        Dim isEnglish = Electrical2OMeditionFunctions.lang = "_en"

        ' ----- Builds the GUI controls -----
        AutoScaleDimensions = New Drawing.SizeF(96.0!, 96.0!)
        AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
        ClientSize = New Size(520, 340)
        MinimumSize = New Size(460, 300)
        FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = If(isEnglish, "Element statuses", "Καταστάσεις στοιχείων")

        Grid = New DataGridView() With {.Location = New Point(12, 12), .Size = New Size(400, 270),
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
            .RowHeadersVisible = False, .MultiSelect = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .BackgroundColor = SystemColors.Window, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2}
        Grid.Columns.Add(New DataGridViewTextBoxColumn() With {.HeaderText = If(isEnglish, "Status", "Κατάσταση"),
            .FillWeight = 50, .MaxInputLength = 100, .SortMode = DataGridViewColumnSortMode.NotSortable})
        Grid.Columns.Add(New DataGridViewImageColumn() With {.HeaderText = If(isEnglish, "Colour", "Χρώμα"),
            .FillWeight = 15, .ImageLayout = DataGridViewImageCellLayout.Normal})
        Grid.Columns.Add(New DataGridViewCheckBoxColumn() With {.HeaderText = If(isEnglish, "Standard colour", "Κανονικό χρώμα"),
            .FillWeight = 20})
        Grid.Columns.Add(New DataGridViewTextBoxColumn() With {.HeaderText = If(isEnglish, "Elements", "Στοιχεία"),
            .FillWeight = 15, .ReadOnly = True, .SortMode = DataGridViewColumnSortMode.NotSortable})

        AddButton = New Button() With {.Text = If(isEnglish, "Add", "Προσθήκη"), .Size = New Size(90, 25), .FlatStyle = FlatStyle.Popup}
        DeleteButton = New Button() With {.Text = If(isEnglish, "Delete", "Διαγραφή"), .Size = New Size(90, 25), .FlatStyle = FlatStyle.Popup}
        LegendButton = New Button() With {.Text = If(isEnglish, "Legend", "Υπόμνημα"), .Size = New Size(90, 25), .FlatStyle = FlatStyle.Popup}
        ImportButton = New Button() With {.Text = If(isEnglish, "Import...", "Εισαγωγή..."), .Size = New Size(90, 25), .FlatStyle = FlatStyle.Popup}
        ExportButton = New Button() With {.Text = If(isEnglish, "Export...", "Εξαγωγή..."), .Size = New Size(90, 25), .FlatStyle = FlatStyle.Popup}
        OK_Button = New Button() With {.Text = "OK", .Size = New Size(75, 25), .FlatStyle = FlatStyle.Popup}
        Cancel_Button = New Button() With {.Text = If(isEnglish, "Cancel", "Άκυρο"), .Size = New Size(75, 25), .FlatStyle = FlatStyle.Popup, .DialogResult = DialogResult.Cancel}

        Controls.AddRange(New Control() {Grid, AddButton, DeleteButton, LegendButton, ImportButton, ExportButton, OK_Button, Cancel_Button})

        ' Both the icon and ShowIcon are set only when _MainForm exists, because they share the
        ' single-line If.
        If Not _MainForm Is Nothing Then Icon = _MainForm.Icon : ShowIcon = True
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        MyBase.OnLayout(e)
        ' Layout can fire while the constructor is still setting form properties; Cancel_Button is
        ' the last control created, so this guard means every control exists.
        If Cancel_Button Is Nothing Then Return
        ' The grid's left offset of 12 doubles as the margin for all spacing. With a 520x340
        ' client, Cancel lands at (433,303), OK at (352,303), Add at (418,12), and the grid
        ' becomes 394x279.
        Dim margin As Integer = Grid.Left

        Cancel_Button.Location = New Point(ClientSize.Width - margin - Cancel_Button.Width, ClientSize.Height - margin - Cancel_Button.Height)
        OK_Button.Location = New Point(Cancel_Button.Left - margin \ 2 - OK_Button.Width, Cancel_Button.Top)
        ImportButton.Location = New Point(margin, Cancel_Button.Top)
        ExportButton.Location = New Point(ImportButton.Right + margin \ 2, Cancel_Button.Top)
        AddButton.Location = New Point(ClientSize.Width - margin - AddButton.Width, Grid.Top)
        DeleteButton.Location = New Point(AddButton.Left, AddButton.Bottom + margin \ 2)
        LegendButton.Location = New Point(AddButton.Left, DeleteButton.Bottom + margin)
        ' The floors of 100 and 60 keep the grid visible if the buttons would squeeze it to
        ' nothing.
        Grid.Size = New Size(Math.Max(AddButton.Left - margin - Grid.Left, 100), Math.Max(Cancel_Button.Top - margin - Grid.Top, 60))
    End Sub

    ''' <summary>Works on a copy of the project's element status list.</summary>
    Private Sub ElementStatusEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each s As ElementStatus In _main.ProjectData.GetElementStatuses()
            _list.Add(s.Clone())
        Next
        _nextId = _main.ProjectData.NextElementStatusId()
        For Each n As TreeNode In _main.AllStatusNodes()            'current tree memory - usage per status
            ' Status 0 means undefined and is not counted. For example, three nodes with status 5
            ' give _usage(5) = 3.
            If n._Status <> 0 Then _usage(n._Status) = If(_usage.ContainsKey(n._Status), _usage(n._Status), 0) + 1
        Next
        _fill()
    End Sub

    Private Sub _fill()
        Grid.Rows.Clear()
        For Each s As ElementStatus In _list
            ' Rows are added in list order. This keeps the row-to-list index mapping that
            ' _selected and the cell handlers rely on.
            Grid.Rows.Add(s.Name, main.StatusSwatch(s), s.Standard, _used(s))
        Next
    End Sub

    Private Function _used(ByVal s As ElementStatus) As Integer
        ' Statuses that no node uses, such as new or imported ones, show 0.
        Dim c As Integer : If _usage.TryGetValue(s.Id, c) Then Return c
        Return 0
    End Function

    Private Function _selected() As ElementStatus
        ' Returns Nothing when there is no current row or its index falls outside the list.
        If Grid.CurrentRow Is Nothing OrElse Grid.CurrentRow.Index < 0 OrElse Grid.CurrentRow.Index >= _list.Count Then Return Nothing
        Return _list(Grid.CurrentRow.Index)
    End Function

    Private Sub Grid_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellEndEdit
        If e.RowIndex < 0 OrElse e.RowIndex >= _list.Count Then Return
        If e.ColumnIndex = ColName Then
            Dim nm As String = (If(Grid.Rows(e.RowIndex).Cells(ColName).Value, "")).ToString.Trim
            ' A name left empty after trimming is refused, and the cell is restored to the stored
            ' name.
            If nm.Length = 0 Then Grid.Rows(e.RowIndex).Cells(ColName).Value = _list(e.RowIndex).Name Else _list(e.RowIndex).Name = nm
        End If
    End Sub

    Private Sub Grid_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.CurrentCellDirtyStateChanged
        ' Commits the checkbox as soon as it is clicked, so CellValueChanged updates the list
        ' right away instead of waiting for the cell to lose focus.
        If Grid.CurrentCell IsNot Nothing AndAlso Grid.CurrentCell.ColumnIndex = ColStandard Then Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellValueChanged
        If e.RowIndex >= 0 AndAlso e.RowIndex < _list.Count AndAlso e.ColumnIndex = ColStandard Then _list(e.RowIndex).Standard = CBool(Grid.Rows(e.RowIndex).Cells(ColStandard).Value)
    End Sub

    ''' <summary>Clicking the colour column picks a new colour (which drops "standard").</summary>
    Private Sub Grid_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellClick
        ' Header clicks arrive with a row index of -1 and are ignored here, as are clicks outside
        ' the colour column.
        If e.RowIndex < 0 OrElse e.RowIndex >= _list.Count OrElse e.ColumnIndex <> ColColor Then Return
        Dim s As ElementStatus = _list(e.RowIndex)
        Using dlg As New ColorDialog() With {.Color = s.StatusColor, .FullOpen = True}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                s.StatusColor = dlg.Color
                ' A picked colour is custom by definition, so the standard flag is cleared both in
                ' the list and in the visible checkbox.
                s.Standard = False
                Grid.Rows(e.RowIndex).Cells(ColColor).Value = main.StatusSwatch(s)
                Grid.Rows(e.RowIndex).Cells(ColStandard).Value = False
            End If
        End Using
    End Sub

    Private Sub AddButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Dim isEnglish = Electrical2OMeditionFunctions.lang = "_en"
        ' The new id comes from _nextId. If NextElementStatusId returned 7, the first added status
        ' gets 7 and the next gets 8.
        Dim s As New ElementStatus(_nextId, If(isEnglish, "New status", "Νέα κατάσταση"), Color.Blue, False)
        _nextId += 1
        _list.Add(s)
        _fill()
        Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(ColName)
        ' Passing True selects the placeholder text, so typing replaces it.
        Grid.BeginEdit(True)
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim s As ElementStatus = _selected() : If s Is Nothing Then Return
        Dim isEnglish = Electrical2OMeditionFunctions.lang = "_en"
        Dim used As Integer = _used(s)
        Dim msg As String
        ' The warning gives the count of affected elements taken from the load-time usage map.
        If used > 0 Then
            msg = If(isEnglish, String.Format("Delete the status ""{0}""? Its {1} element(s) become {2}.", s.Name, used, ElementStatus.UndefinedName()), String.Format("Διαγραφή της κατάστασης ""{0}""; Τα {1} στοιχεία της γίνονται {2}.", s.Name, used, ElementStatus.UndefinedName()))
        Else
            msg = If(isEnglish, String.Format("Delete the status ""{0}""?", s.Name), String.Format("Διαγραφή της κατάστασης ""{0}"";", s.Name))
        End If
        ' No is the default button, so pressing Enter does not delete.
        If MessageBox.Show(Me, msg, If(isEnglish, "Delete", "Διαγραφή"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' Only the working list changes here. The nodes still holding this id are reset to
            ' undefined in the OK handler.
            _list.Remove(s)
            _fill()
        End If
    End Sub

    Private Sub ImportButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportButton.Click
        Dim isEnglish = Electrical2OMeditionFunctions.lang = "_en"
        Using dlg As New OpenFileDialog() With {.Filter = If(isEnglish, "Element statuses (*.xml)|*.xml", "Καταστάσεις στοιχείων (*.xml)|*.xml"), .Title = Text}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim imported As List(Of ElementStatus) = Nothing
            ' Any read failure is swallowed and leaves imported as Nothing, which leads to the
            ' warning below.
            Try : imported = ElementStatus.ReadList(dlg.FileName) : Catch : End Try
            If imported Is Nothing Then
                MessageBox.Show(Me, If(isEnglish, "The file is not a list of element statuses.", "Το αρχείο δεν είναι λίστα καταστάσεων στοιχείων."), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning) : Return
            End If
            For Each arq As ElementStatus In imported                                               'merge by the name
                ' Names match case-insensitively under the current culture. If several listed
                ' statuses share a name, only the first one is updated.
                Dim ars As ElementStatus = _list.FirstOrDefault(Function(s) String.Equals(s.Name, arq.Name, StringComparison.CurrentCultureIgnoreCase))
                If Not ars Is Nothing Then
                    ' An existing status keeps its id and name and takes only the colour and
                    ' standard flag from the file.
                    ars.StatusColor = arq.StatusColor : ars.Standard = arq.Standard
                Else
                    ' An unmatched status gets a fresh id from _nextId, whatever id it had in the
                    ' file, so it cannot clash with ids already in use.
                    arq.Id = _nextId : _nextId += 1 : _list.Add(arq)
                End If
            Next
            _fill()
        End Using
    End Sub

    Private Sub ExportButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        Dim isEnglish = Electrical2OMeditionFunctions.lang = "_en"
        ' Commits a pending name edit so that the exported file includes it.
        Grid.EndEdit()
        Using dlg As New SaveFileDialog() With {.Filter = If(isEnglish, "Element statuses (*.xml)|*.xml", "Καταστάσεις στοιχείων (*.xml)|*.xml"), .Title = Text, .FileName = If(isEnglish, "Element statuses.xml", "Καταστάσεις στοιχείων.xml")}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Try
                ElementStatus.ExportList(_list, dlg.FileName)
            Catch ex As Exception
                ' A write failure is shown to the user, and the editor stays open with the list
                ' unchanged.
                MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    ''' <summary>Sets the intention to insert the status legend and closes the dialog with OK
    '''  (see <see cref="InsertLegendRequested"/>).</summary>
    Private Sub LegendButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LegendButton.Click
        _insertLegend = True
        ' Goes through the OK handler, so the legend path applies the same changes as a normal OK.
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Commits an unfinished name edit before the list is applied.
        Grid.EndEdit()
        ' Holds the ids that survive. Any node status outside this set belongs to a deleted
        ' status.
        Dim keep As New HashSet(Of Integer)(From s As ElementStatus In _list Select s.Id)
        Dim orphan As New List(Of TreeNode)                     'project nodes keeping a status no longer in the set
        For Each n As TreeNode In _main.AllStatusNodes()
            ' For example, if status 4 was deleted and two nodes carry it, both are collected
            ' here.
            If n._Status <> 0 AndAlso Not keep.Contains(n._Status) Then orphan.Add(n)
        Next
        If orphan.Count > 0 Then                               'they become "undefined"
            ' All resets are grouped into a single undo step, which is opened only when there is
            ' something to reset.
            Dim undoIndex As Integer = _main.BeginUndo("Element statuses deleted", False, False)
            For Each n As TreeNode In orphan : n.Status = 0 : Next
            _main.EndUndo(undoIndex)
        End If
        ' The project receives this working list itself.
        _main.ProjectData.ElementStatuses = _list
        DialogResult = DialogResult.OK
        Close()
        ' Tree texts are refreshed only when the status display menu item is checked.
        If Not _main.ShowStatusToolStripMenuItem Is Nothing AndAlso _main.ShowStatusToolStripMenuItem.Checked Then _main.RefreshTreeTexts()
        _main.AfterElementStatusChange(Nothing)
    End Sub

    ''' <summary>True when the dialog closed with OK AND the user asked to insert the
    '''  status legend into the project (the Legend button behaviour).</summary>
    Public ReadOnly Property InsertLegendRequested() As Boolean
        Get
            ' Requires an OK result as well as the flag.
            Return _insertLegend AndAlso DialogResult = DialogResult.OK
        End Get
    End Property

End Class
