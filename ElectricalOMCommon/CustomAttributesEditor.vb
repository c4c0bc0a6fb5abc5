' A WinForms user control that edits custom attributes in a grid and keeps the grid in step with
' in-memory dictionaries, a user-level XML file and the host's project data. The Mode property
' sets which toolbar buttons and columns can be used. Init, run from Load, fills the grid from the
' user file, the project globals or dictionaries the caller supplies, while the two frame-builder
' modes fill it page by page from the page combo box. Each edit action rebuilds the dictionaries
' from the grid rows through dgvAttributes_UpdateDictionary, so the grid is the working copy.
' Closing or losing focus commits edits, saves User attributes in DefaultEdit and raises
' OnCloseEditor in the frame-builder modes.
Imports System.ComponentModel
Imports System.Xml.Linq

Public Class CustomAttributesEditor
    Public Enum AttributesEditorMode
        Initial
        ProjectEdit
        DefaultFrameBuilder
        LocalEdit
        LocalFrameBuilder
        CADFrameBuilder
        DefaultEdit
    End Enum

    Public Enum AttributesScope
        User
        Project
        Frame
        Layer
    End Enum

    ''' <summary>
    ''' Keyed by attribute id, which is the Guid text held in grid cell 0; the tuple mirrors grid
    ''' cells 2 to 5 (name, value, cover flag, scope). User entries come from the user file and are
    ''' what SaveToFile writes, while Project entries exist only in the project's global attributes.
    ''' </summary>
    Public _attributes As Dictionary(Of String, (Name As String, Value As String, Cover As Boolean, Scope As AttributesScope))
    ''' <summary>
    ''' Id-to-name map used only in LocalFrameBuilder and CADFrameBuilder; it holds the frame's
    ''' attribute names, while the per-page values are read from separate attribute objects that
    ''' share the same ids.
    ''' </summary>
    Public _frameAttributes As Dictionary(Of String, String)
    ''' <summary>
    ''' Supplies per-page values in CADFrameBuilder mode, looked up by the same ids as
    ''' _frameAttributes; this control only reads it and never fills it.
    ''' </summary>
    Public _cadlocalAttributes As Dictionary(Of String, CustomAttribute)
    ''' <summary>
    ''' Listeners receive this control as sender; OnAddToSymbolBuilder carries a KeyValuePair of id
    ''' to {name, value}, and the other two events send Nothing.
    ''' </summary>
    Public Event OnRefreshAttributes As EventHandler(Of Object)
    Public Event OnAddToSymbolBuilder As EventHandler(Of Object)
    Public Event OnCloseEditor As EventHandler(Of Object)
    Private _drows As List(Of DataGridViewRow) = New List(Of DataGridViewRow)
    ''' <summary>
    ''' Host object, typed as Object so ProjectData, ActiveSupply and _schematics_control are
    ''' resolved late at run time; each use checks it for Nothing first.
    ''' </summary>
    Public _main As Object = Nothing
    Private contextMenu As ContextMenuStrip
    Private menuItem As ToolStripMenuItem
    Public Class bgParameters
        Public Property StartDate As DateTime
        Public Property EndDate As DateTime
    End Class
    ''' <summary>
    ''' Page entry for the page combo box: ToString returns DisplayText so the combo shows it, and
    ''' Tag, as text, is the page key that ActivePage matches and that picks the per-page values.
    ''' </summary>
    Public Class ComboBoxLayer
        Property DisplayText As String
        Public Property Tag As Object
        Public Sub New(_displayText As String, _tag As Object)
            Me.DisplayText = _displayText
            Me.Tag = _tag

            Dim data As Dictionary(Of String, String) = New Dictionary(Of String, String)()
        End Sub
        Public Overrides Function ToString() As String
            Return Me.DisplayText
        End Function
    End Class
    Private WithEvents _timer As System.Windows.Forms.Timer = New System.Windows.Forms.Timer

    Private bgWorker As BackgroundWorker
    Private _Mode As AttributesEditorMode
    ''' <summary>
    ''' Setting the mode first commits any open cell edit and then sets toolbar, column and caption
    ''' states for that mode; Initial has no case, so the controls keep their designer state. The
    ''' setter does not reload data, so Init or a page change must follow before the grid matches
    ''' the mode.
    ''' </summary>
    Public Property Mode As AttributesEditorMode
        Get
            Return _Mode
        End Get
        Set(value As AttributesEditorMode)
            dgvAttributes.EndEdit()
            _Mode = value
            Select Case value
                ' Read-only view in which only the insert column and the refresh button work, so
                ' attributes can be picked but not changed.
                Case AttributesEditorMode.DefaultFrameBuilder
                    tsbDelete.Enabled = False
                    tsbDown.Enabled = False
                    tsbNew.Enabled = False
                    tsbUp.Enabled = False
                    tsbRefresh.Visible = True
                    dgvAttributes.ReadOnly = True
                    colInsert.Visible = True
                    colName.ReadOnly = True
                    colValue.ReadOnly = True
                    colValue.HeaderText = "Value"
                    colCoverPage.Visible = False
                    colScope.Visible = False
                    tsdTools.Visible = False
                    ToolStripSeparator2.Visible = False
                    tsmiCreateDefault.Enabled = False
                    tsmiExport.Enabled = False
                    tsmiImport.Enabled = False
                    tscPage.Visible = False
                    tslPage.Visible = False
                    grbMain.Text = "Project Custom Attributes"
                ' Names, values and cover flags can be edited, but the scope column stays hidden
                ' and Create defaults is the only Tools action enabled.
                Case AttributesEditorMode.ProjectEdit
                    tsbDelete.Enabled = True
                    tsbDown.Enabled = True
                    tsbNew.Enabled = True
                    tsbUp.Enabled = True
                    tsbRefresh.Visible = False
                    dgvAttributes.ReadOnly = False
                    colInsert.Visible = False
                    colName.ReadOnly = False
                    colValue.ReadOnly = False
                    colValue.HeaderText = "Value"
                    colCoverPage.Visible = True
                    colScope.Visible = False
                    tsdTools.Visible = True
                    ToolStripSeparator2.Visible = True
                    tsmiCreateDefault.Enabled = True
                    tsmiExport.Enabled = False
                    tsmiImport.Enabled = False
                    tscPage.Visible = False
                    tslPage.Visible = False
                    grbMain.Text = ""
                ' Names can be added, renamed and reordered, but values are read-only because they
                ' show the selected page's values; the page combo box stays selectable.
                Case AttributesEditorMode.LocalFrameBuilder
                    tsbDelete.Enabled = True
                    tsbDown.Enabled = True
                    tsbNew.Enabled = True
                    tsbUp.Enabled = True
                    tsbRefresh.Visible = False
                    dgvAttributes.ReadOnly = False
                    colInsert.Visible = True
                    colName.ReadOnly = False
                    colValue.ReadOnly = True
                    colValue.HeaderText = "Value on Selected Page"
                    colCoverPage.Visible = False
                    colScope.Visible = False
                    tsdTools.Visible = False
                    ToolStripSeparator2.Visible = False
                    tsmiCreateDefault.Enabled = False
                    tsmiExport.Enabled = False
                    tsmiImport.Enabled = False
                    tscPage.Visible = True
                    tslPage.Visible = True
                    tscPage.Enabled = True
                    grbMain.Text = "Frame Custom Attributes"
                ' Only values can be edited: names are locked, reordering is off and the page
                ' selector is visible but disabled, so the page is chosen through ActivePage.
                Case AttributesEditorMode.LocalEdit
                    tsbDelete.Enabled = True
                    tsbDown.Enabled = False
                    tsbNew.Enabled = True
                    tsbUp.Enabled = False
                    tsbRefresh.Visible = False
                    dgvAttributes.ReadOnly = False
                    colInsert.Visible = False
                    colName.ReadOnly = True
                    colValue.ReadOnly = False
                    colValue.HeaderText = "Value on Selected Page"
                    colCoverPage.Visible = False
                    colScope.Visible = False
                    tsdTools.Visible = False
                    ToolStripSeparator2.Visible = False
                    tsmiCreateDefault.Enabled = False
                    tsmiExport.Enabled = False
                    tsmiImport.Enabled = False
                    tscPage.Visible = True
                    tslPage.Visible = True
                    tscPage.Enabled = False
                    grbMain.Text = ""
                ' Same control state as LocalFrameBuilder; the two differ only in where
                ' tscPage_SelectedIndexChanged reads page values from.
                Case AttributesEditorMode.CADFrameBuilder
                    tsbDelete.Enabled = True
                    tsbDown.Enabled = True
                    tsbNew.Enabled = True
                    tsbUp.Enabled = True
                    tsbRefresh.Visible = False
                    dgvAttributes.ReadOnly = False
                    colInsert.Visible = True
                    colName.ReadOnly = False
                    colValue.ReadOnly = True
                    colValue.HeaderText = "Value on Selected Page"
                    colCoverPage.Visible = False
                    colScope.Visible = False
                    tsdTools.Visible = False
                    ToolStripSeparator2.Visible = False
                    tsmiCreateDefault.Enabled = False
                    tsmiExport.Enabled = False
                    tsmiImport.Enabled = False
                    tscPage.Visible = True
                    tslPage.Visible = True
                    tscPage.Enabled = True
                    grbMain.Text = ""
                ' The only mode that shows the scope column and enables Export and Import, and the
                ' mode in which the user attributes file is read and written.
                Case AttributesEditorMode.DefaultEdit
                    tsbDelete.Enabled = True
                    tsbDown.Enabled = True
                    tsbNew.Enabled = True
                    tsbUp.Enabled = True
                    tsbRefresh.Visible = False
                    dgvAttributes.ReadOnly = False
                    colInsert.Visible = False
                    colName.ReadOnly = False
                    colValue.ReadOnly = False
                    colValue.HeaderText = "Value"
                    colCoverPage.Visible = True
                    colScope.Visible = True
                    tsdTools.Visible = True
                    ToolStripSeparator2.Visible = True
                    tsmiCreateDefault.Enabled = True
                    tsmiExport.Enabled = True
                    tsmiImport.Enabled = True
                    tscPage.Visible = False
                    tslPage.Visible = False
                    grbMain.Text = ""
            End Select
        End Set
    End Property
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DefaultEdit, Delete and LocalFrameBuilder reach project data through the host passed here;
    ''' without a host those paths work on the file and grid only.
    ''' </summary>
    Public Sub New(_m As Object)
        Me.New()
        _main = _m
    End Sub

    Private _Pages As List(Of ComboBoxLayer)
    ''' <summary>
    ''' Setting the list rebuilds the combo items and a new internal list from the given pages, so
    ''' later changes to the caller's list do not show up here; Nothing clears both.
    ''' </summary>
    Public Property Pages As List(Of ComboBoxLayer)
        Get
            Return _Pages
        End Get
        Set(value As List(Of ComboBoxLayer))
            tscPage.Items.Clear()
            _Pages = New List(Of ComboBoxLayer)
            If value IsNot Nothing Then
                For Each page As ComboBoxLayer In value
                    tscPage.Items.Add(page)
                    _Pages.Add(page)
                Next
            End If
        End Set
    End Property

    Private _activepage As String
    ''' <summary>
    ''' Setting a page key selects the first combo item whose Tag text equals it, or clears the
    ''' selection when none matches. A changed selection raises tscPage_SelectedIndexChanged, which
    ''' reloads the grid in the frame-builder modes.
    ''' </summary>
    Public Property ActivePage As String
        Get
            Return _activepage
        End Get
        Set(value As String)
            _activepage = value
            Dim _found As Boolean = False
            ' Items are read as Object, so Tag is resolved late, and each item needs a non-null
            ' Tag for ToString to succeed.
            For Each item As Object In tscPage.Items
                If item.Tag.ToString() = value Then
                    tscPage.SelectedItem = item
                    _found = True
                    Exit For
                End If
            Next
            If Not _found Then
                tscPage.SelectedIndex = -1
            End If
        End Set
    End Property

    ''' <summary>
    ''' Loads the data for the current mode and fills the grid, so Mode must be set first.
    ''' DefaultFrameBuilder and DefaultEdit replace _attributes with the user file's contents. Other
    ''' modes keep whatever _attributes the caller assigned, and the frame-builder modes get their
    ''' rows from page selection instead.
    ''' </summary>
    Public Sub Init()
        If [Mode] = AttributesEditorMode.DefaultFrameBuilder Then
            LoadFromFile()
        ElseIf [Mode] = AttributesEditorMode.DefaultEdit Then
            LoadFromFile()
            If _main IsNot Nothing Then
                ' Project globals are created on demand and carry no scope; scope is worked out
                ' below by comparing them with the user file.
                If _main.ProjectData.GlobalCustomAttributes Is Nothing Then _main.ProjectData.GlobalCustomAttributes = New Dictionary(Of String, (Name As String, Value As String, Cover As Boolean))
                Dim _globals = TryCast(_main.ProjectData.GlobalCustomAttributes, Dictionary(Of String, (Name As String, Value As String, Cover As Boolean)))
                If _globals IsNot Nothing Then
                    ' Merge rule: an id found only in the project becomes a Project entry, and an
                    ' id found in both keeps the user file's name, takes the project's value and
                    ' cover flag, and stays User. For example, user file {A: Rev/1} and project
                    ' {A: Rev2/2, B: Sheet/x} give A = (Rev, 2, User) and B = (Sheet, x, Project).
                    For Each ent As KeyValuePair(Of String, (Name As String, Value As String, Cover As Boolean)) In _globals
                        If Not _attributes.ContainsKey(ent.Key) Then
                            _attributes.Add(ent.Key, (ent.Value.Name, ent.Value.Value, ent.Value.Cover, AttributesScope.Project))
                        Else
                            Dim _ent As (Name As String, Value As String, Cover As Boolean, Scope As AttributesScope) = (_attributes(ent.Key).Name, ent.Value.Value, ent.Value.Cover, AttributesScope.User)
                            _attributes(ent.Key) = _ent
                        End If
                    Next
                    ' User-file ids missing from the project are then copied into the project
                    ' globals, so after Init both sides hold every id; the loop enumerates
                    ' _attributes and adds only to _globals.
                    For Each ent As KeyValuePair(Of String, (Name As String, Value As String, Cover As Boolean, Scope As AttributesScope)) In _attributes
                        If Not _globals.ContainsKey(ent.Key) Then
                            _globals.Add(ent.Key, (ent.Value.Name, ent.Value.Value, ent.Value.Cover))
                        End If
                    Next
                End If
            End If
        End If


        ' Runs in every mode, but has no effect in the frame-builder modes.
        dgvAttributes_BindData()
    End Sub

    Private Sub tsbNew_Click(sender As Object, e As EventArgs) Handles tsbNew.Click
        ' New button creates a new blank row in the attributes datagridview
        ' to be filled in by the user
        If [Mode] = AttributesEditorMode.LocalEdit Then
            ' The New button stays enabled in LocalEdit, so the refusal is made here.
            MessageBox.Show("You cannot create a new frame custom attribute from this screen. " &
                            "Frame custom attributes can be created from the Frame builder screen.",
                            "New Attribute", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' The row gets a fresh Guid as its id. Its name cell stays empty, so
        ' dgvAttributes_UpdateDictionary skips the row until the user types a name.
        Dim _r As Integer = dgvAttributes.Rows.Add()
        dgvAttributes.Rows(_r).Cells(0).Value = Guid.NewGuid.ToString
        ' New rows in DefaultEdit are User scope so SaveToFile writes them; in the frame-builder
        ' modes the value cell shows the same placeholder used for pages that have no value.
        If [Mode] = AttributesEditorMode.DefaultEdit Then
            dgvAttributes.Rows(_r).Cells(5).Value = AttributesScope.User
        ElseIf [Mode] = AttributesEditorMode.LocalFrameBuilder OrElse [Mode] = AttributesEditorMode.CADFrameBuilder Then
            dgvAttributes.Rows(_r).Cells(3).Value = "<Not set>"
        End If
        dgvAttributes_UpdateDictionary()
        dgvAttributes_RefreshData()
        ' Selecting the name cell and opening the editor lets the user type the name at once.
        dgvAttributes.Rows(_r).Cells(2).Selected = True
        dgvAttributes.BeginEdit(True)
    End Sub

    Private Sub tsbDelete_Click(sender As Object, e As EventArgs) Handles tsbDelete.Click
        ' Delete button removes the selected row from the attributes datagridview
        If [Mode] = AttributesEditorMode.LocalEdit Then
            MessageBox.Show("You cannot delete a frame custom attribute from this screen. " &
                            "Frame custom attributes can be deleted from the Frame builder screen.",
                            "Delete Attribute", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Commit any pending edit so the removed row and the rebuilt dictionaries carry the latest
        ' values.
        dgvAttributes.EndEdit()
        If dgvAttributes.RowCount > 0 Then
            ' Deletion needs a selected row or cell; with neither a prompt appears, and with an
            ' empty grid nothing happens.
            If dgvAttributes.SelectedRows.Count > 0 OrElse dgvAttributes.SelectedCells.Count > 0 Then
                ' Turns a cell selection into a row selection, because the checks and the removal
                ' below work through SelectedRows(0).
                If dgvAttributes.SelectedCells.Count > 0 Then
                    dgvAttributes.SelectedCells(0).OwningRow.Selected = True
                    dgvAttributes.SelectedRows(0).Cells(3).Selected = True
                    dgvAttributes.SelectedCells(0).OwningRow.Selected = True
                End If
                ' In DefaultEdit, Project rows (scope value 1) cannot be deleted and rows without
                ' a name are refused.
                If [Mode] = AttributesEditorMode.DefaultEdit AndAlso dgvAttributes.SelectedRows(0).Cells(5).Value = AttributesScope.Project Then
                    MessageBox.Show("You cannot delete a custom attribute that exists only in the current project's scope.",
                                    "Delete Attribute", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                ElseIf [Mode] = AttributesEditorMode.DefaultEdit AndAlso String.IsNullOrWhiteSpace(dgvAttributes.SelectedRows(0).Cells(2).Value) Then
                    MessageBox.Show("The attributes name cannot be empty.",
                                    "Delete Attribute", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                Dim result As DialogResult = MessageBox.Show("Are you sure you want to delete the selected attribute?", "Delete Attribute", MessageBoxButtons.YesNo)
                If result = Windows.Forms.DialogResult.Yes Then
                    ' For an id held in the project globals: with no active supply the id is
                    ' dropped from the globals and the row is removed below. With an active supply
                    ' the row is instead turned into Project scope and kept in the grid.
                    If [Mode] = AttributesEditorMode.DefaultEdit AndAlso _main IsNot Nothing Then
                        If _main.ProjectData.GlobalCustomAttributes IsNot Nothing Then
                            Dim _globals = TryCast(_main.ProjectData.GlobalCustomAttributes, Dictionary(Of String, (Name As String, Value As String, Cover As Boolean)))
                            If _globals.ContainsKey(dgvAttributes.SelectedRows(0).Cells(0).Value) Then
                                If _main.ActiveSupply Is Nothing Then
                                    _globals.Remove(dgvAttributes.SelectedRows(0).Cells(0).Value)
                                Else
                                    dgvAttributes.SelectedRows(0).Cells(5).Value = AttributesScope.Project
                                    MessageBox.Show("The selected attribute has been deleted from the user attributes but will remain as project attribute since it is referenced in this project.",
                                                    "Delete Attribute", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If
                            End If
                        End If
                    End If
                    ' In other modes, or when the id is not in the globals, the row leaves only
                    ' the grid and the rebuilt dictionaries.
                    dgvAttributes.Rows.Remove(dgvAttributes.SelectedRows(0))
                    dgvAttributes_UpdateDictionary()
                    dgvAttributes_RefreshData()
                End If
            Else
                MessageBox.Show("Please select the attribute you want to delete", "Select Attribute", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row being moved by the Up and Down buttons; the selection handler below also updates it.
    ''' </summary>
    Private _selectedrow As DataGridViewRow = Nothing

    Private Sub tsbUp_Click(sender As Object, e As EventArgs) Handles tsbUp.Click
        ' Moves the selected row up one level in the attributes datagridview
        If dgvAttributes.RowCount > 0 Then
            If dgvAttributes.SelectedRows.Count > 0 OrElse dgvAttributes.SelectedCells.Count > 0 Then
                If dgvAttributes.SelectedCells.Count > 0 Then dgvAttributes.SelectedCells(0).OwningRow.Selected = True
                _selectedrow = dgvAttributes.SelectedCells(0).OwningRow
                Dim _pos = _selectedrow.Index
                ' Row 0 cannot move up; any other row is removed, reinserted one position earlier
                ' and reselected with its name cell made current. With rows A, B, C and B at index
                ' 1, B goes to index 0, giving B, A, C.
                If _selectedrow.Index > 0 And _selectedrow.Index < (dgvAttributes.RowCount + 1) Then
                    dgvAttributes.Rows.Remove(_selectedrow)
                    dgvAttributes.Rows.Insert(_pos - 1, _selectedrow)
                    dgvAttributes.Rows(_pos - 1).Selected = True
                    dgvAttributes.CurrentCell = _selectedrow.Cells(2)
                End If
                ' Rebuilding the dictionaries from the grid adds their entries again in the new
                ' row order.
                dgvAttributes_UpdateDictionary()
                dgvAttributes_RefreshData()
            Else
                MessageBox.Show("Please select the attribute you want to reorder", "Reorder Attribute", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub tsbDown_Click(sender As Object, e As EventArgs) Handles tsbDown.Click
        ' Moves the selected row down one level in the attributes datagridview
        If dgvAttributes.RowCount > 0 Then
            If dgvAttributes.SelectedRows.Count > 0 OrElse dgvAttributes.SelectedCells.Count > 0 Then
                If dgvAttributes.SelectedCells.Count > 0 Then dgvAttributes.SelectedCells(0).OwningRow.Selected = True
                _selectedrow = dgvAttributes.SelectedCells(0).OwningRow
                Dim _pos = _selectedrow.Index
                ' The last row cannot move down, because the bound is RowCount - 1. With rows A,
                ' B, C and B at index 1, B goes to index 2, giving A, C, B.
                If _selectedrow.Index >= 0 And _selectedrow.Index < (dgvAttributes.RowCount - 1) Then
                    dgvAttributes.Rows.Remove(_selectedrow)
                    dgvAttributes.Rows.Insert(_pos + 1, _selectedrow)
                    dgvAttributes.Rows(_pos + 1).Selected = True
                    dgvAttributes.CurrentCell = _selectedrow.Cells(2)
                End If
                dgvAttributes_UpdateDictionary()
                dgvAttributes_RefreshData()
            Else
                MessageBox.Show("Please select the attribute you want to reorder", "Reorder Attribute", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid rows from _attributes, writing id, an empty second cell, name, value,
    ''' cover and scope in column order and skipping entries with no name. The frame-builder modes
    ''' are left out because their rows depend on the selected page.
    ''' </summary>
    Private Sub dgvAttributes_BindData()
        If Not [Mode] = AttributesEditorMode.LocalFrameBuilder AndAlso Not [Mode] = AttributesEditorMode.CADFrameBuilder Then
            dgvAttributes.Rows.Clear()
            If _attributes IsNot Nothing AndAlso _attributes.Count > 0 Then
                ' The Try exists only so Finally can restore layout; any error still propagates.
                Try
                    dgvAttributes.SuspendLayout()
                    Dim _srow As Integer = -1
                    If dgvAttributes.SelectedCells.Count > 0 Then
                        _srow = dgvAttributes.SelectedCells(0).RowIndex
                    End If
                    For Each kv As KeyValuePair(Of String, (Name As String, Value As String, Cover As Boolean, Scope As AttributesScope)) In _attributes
                        If kv.Value.Name IsNot Nothing Then
                            Dim _kid As String = kv.Key
                            Dim _kname As String = kv.Value.Name
                            Dim _kval As String = kv.Value.Value
                            Dim _kcover = kv.Value.Cover
                            Dim _kscope = kv.Value.Scope
                            dgvAttributes.Rows.Add(_kid, Nothing, _kname, _kval, _kcover, _kscope)
                        End If
                    Next
                    If _srow > -1 Then
                        dgvAttributes.Rows(_srow).Cells(2).Selected = True
                    End If
                Catch ex As Exception
                    Throw
                Finally
                    dgvAttributes.ResumeLayout()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the attributes of the newly selected page in the frame-builder modes. While the
    ''' control is visible, the grid is first saved into the dictionaries so that name edits made on
    ''' the previous page survive the rebuild; while it is hidden that save is skipped.
    ''' </summary>
    Private Sub tscPage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tscPage.SelectedIndexChanged
        If [Mode] = AttributesEditorMode.LocalFrameBuilder Then
            If Me.Visible Then dgvAttributes_UpdateDictionary()
            dgvAttributes.Rows.Clear()
            If tscPage.SelectedItem IsNot Nothing AndAlso tscPage.SelectedItem.Tag IsNot Nothing Then
                Dim _activepage As String = tscPage.SelectedItem.Tag.ToString()
                Dim _local As Dictionary(Of String, CustomAttribute) = Nothing
                ' LocalFrameBuilder reads per-page values from the host's local attribute objects,
                ' which use the same ids.
                If _main IsNot Nothing AndAlso _main._schematics_control._ptr_root.LocalCustomAttributes IsNot Nothing Then
                    _local = TryCast(_main._schematics_control._ptr_root.LocalCustomAttributes, Dictionary(Of String, CustomAttribute))
                End If

                ' On the first page load the id-to-name map is built from those objects, and each
                ' object's name is then set to Nothing, so from then on names live in
                ' _frameAttributes. Objects lacking an id or a name are skipped, and with no local
                ' attributes the map stays empty and the grid stays cleared.
                If _frameAttributes Is Nothing Then
                    _frameAttributes = New Dictionary(Of String, String)
                    If _local Is Nothing Then Exit Sub
                    For Each ent In _local.Values
                        If ent.AttrGuid IsNot Nothing AndAlso ent.AttrName IsNot Nothing Then
                            _frameAttributes.Add(ent.AttrGuid, ent.AttrName)
                            ent.AttrName = Nothing
                        End If
                    Next
                End If
                If _frameAttributes IsNot Nothing Then
                    Try
                        dgvAttributes.SuspendLayout()
                        Dim _srow As Integer = -1
                        If dgvAttributes.SelectedCells.Count > 0 Then
                            _srow = dgvAttributes.SelectedCells(0).RowIndex
                        End If
                        For Each kv As KeyValuePair(Of String, String) In _frameAttributes
                            Dim _kid As String = kv.Key
                            Dim _kname As String = kv.Value
                            Dim _kval As String = ""
                            Dim _kcover As Object = Nothing
                            ' A value is shown only when the attribute has values for this page,
                            ' and the first element of that page's entry is what is shown; blank
                            ' values appear as <Not set>.
                            If _local IsNot Nothing AndAlso _local.ContainsKey(kv.Key) AndAlso _local(kv.Key).LayerValues IsNot Nothing AndAlso _local(kv.Key).LayerValues.ContainsKey(_activepage) Then
                                _kval = _local(kv.Key).LayerValues(_activepage)(0)
                            End If
                            If [Mode] = AttributesEditorMode.LocalFrameBuilder AndAlso String.IsNullOrWhiteSpace(_kval) Then
                                _kval = "<Not set>"
                            End If
                            ' Only five cells are filled, so the scope cell stays empty in these
                            ' modes.
                            dgvAttributes.Rows.Add(_kid, Nothing, _kname, _kval, _kcover)
                        Next
                        If _srow > -1 Then
                            dgvAttributes.Rows(_srow).Cells(2).Selected = True
                        End If
                    Catch ex As Exception
                        Throw
                    Finally
                        dgvAttributes.ResumeLayout()
                    End Try
                End If
            End If
        ElseIf [Mode] = AttributesEditorMode.CADFrameBuilder Then
            If Me.Visible Then dgvAttributes_UpdateDictionary()
            dgvAttributes.Rows.Clear()
            If tscPage.SelectedItem IsNot Nothing AndAlso tscPage.SelectedItem.Tag IsNot Nothing Then
                Dim _activepage As String = tscPage.SelectedItem.Tag.ToString()
                If _frameAttributes IsNot Nothing Then
                    Try
                        dgvAttributes.SuspendLayout()
                        Dim _srow As Integer = -1
                        If dgvAttributes.SelectedCells.Count > 0 Then
                            _srow = dgvAttributes.SelectedCells(0).RowIndex
                        End If
                        For Each kv As KeyValuePair(Of String, String) In _frameAttributes
                            Dim _kid As String = kv.Key
                            Dim _kname As String = kv.Value
                            Dim _kval As String = ""
                            Dim _kcover As Object = Nothing
                            If _cadlocalAttributes IsNot Nothing AndAlso _cadlocalAttributes.ContainsKey(kv.Key) AndAlso _cadlocalAttributes(kv.Key).LayerValues IsNot Nothing AndAlso _cadlocalAttributes(kv.Key).LayerValues.ContainsKey(_activepage) Then
                                _kval = _cadlocalAttributes(kv.Key).LayerValues(_activepage)(0)
                            End If
                            If [Mode] = AttributesEditorMode.CADFrameBuilder AndAlso String.IsNullOrWhiteSpace(_kval) Then
                                _kval = "<Not set>"
                            End If
                            dgvAttributes.Rows.Add(_kid, Nothing, _kname, _kval, _kcover)
                        Next
                        If _srow > -1 Then
                            dgvAttributes.Rows(_srow).Cells(2).Selected = True
                        End If
                    Catch ex As Exception
                        Throw
                    Finally
                        dgvAttributes.ResumeLayout()
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs for each cell as it is painted, so styles follow the current cell values. The name
    ''' cell's tooltip shows the row id. In DefaultEdit a scope of 1 (Project) greys the name cell
    ''' and explains the scope, and any other value, User (0) included, resets the style.
    ''' </summary>
    Private Sub dgvAttributes_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvAttributes.CellFormatting
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim _dgv As DataGridView = sender
            Dim _cell As DataGridViewCell = _dgv.Rows(e.RowIndex).Cells(0)
            If _cell.Value IsNot Nothing Then
                _dgv.Rows(e.RowIndex).Cells(2).ToolTipText = "AttrID: " & _cell.Value.ToString()
            End If
            If [Mode] = AttributesEditorMode.DefaultEdit Then
                If dgvAttributes.Rows(e.RowIndex).Cells(5)?.Value = 1 Then
                    _dgv.Rows(e.RowIndex).Cells(2).Style.BackColor = Color.LightGray
                    _dgv.Rows(e.RowIndex).Cells(2).Style.SelectionBackColor = Color.Gray
                    _dgv.Rows(e.RowIndex).Cells(5).ToolTipText = "This attribute is saved only in the specific project and will not appear in other projects." & vbCrLf &
                                                                 "You will not be able to use it in custom frames." & vbCrLf &
                                                                 "You can save it as a User attribute by using the Tools -> Convert all as User attributes function."
                Else
                    ' Clearing the style removes the grey colours left from an earlier Project
                    ' state, for example after Create defaults turns a row into User.
                    _dgv.Rows(e.RowIndex).Cells(2).Style = Nothing
                    _dgv.Rows(e.RowIndex).Cells(5).ToolTipText = "This attribute is saved under the user settings and will appear on every project." & vbCrLf &
                                                                 "It will also be available to be shown in custom frames through the frame builder."
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In DefaultEdit the name cell of a Project-scope row (value 1) cannot enter edit mode; other
    ''' cells and other modes are unaffected.
    ''' </summary>
    Private Sub dgvAttributes_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvAttributes.CellBeginEdit
        If [Mode] = AttributesEditorMode.DefaultEdit AndAlso e.ColumnIndex = 2 Then
            If dgvAttributes.Rows(e.RowIndex).Cells(5)?.Value = 1 Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the dictionaries from the grid: _attributes is cleared and refilled whenever it
    ''' exists, in any mode, and _frameAttributes is refilled too in the frame-builder modes. Rows
    ''' with no id or no name are skipped, so a new unnamed row is not stored, and two rows with the
    ''' same id would make Add throw.
    ''' </summary>
    Private Sub dgvAttributes_UpdateDictionary()
        If _attributes IsNot Nothing Then
            _attributes.Clear()
            For Each r As DataGridViewRow In dgvAttributes.Rows
                If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(2).Value IsNot Nothing Then
                    ' Cell values are converted late-bound into the tuple's types; an empty cover
                    ' or scope cell becomes False or User.
                    _attributes.Add(r.Cells(0).Value, (r.Cells(2).Value, r.Cells(3).Value, r.Cells(4).Value, r.Cells(5).Value))
                End If
            Next
        End If
        If [Mode] = AttributesEditorMode.LocalFrameBuilder OrElse [Mode] = AttributesEditorMode.CADFrameBuilder Then
            If _frameAttributes IsNot Nothing Then
                _frameAttributes.Clear()
                For Each r As DataGridViewRow In dgvAttributes.Rows
                    If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(2).Value IsNot Nothing Then
                        _frameAttributes.Add(r.Cells(0).Value, r.Cells(2).Value)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Briefly disables and re-enables the grid after its rows or dictionaries change; any
    ''' exception here is ignored.
    ''' </summary>
    Private Sub dgvAttributes_RefreshData()
        Try
            dgvAttributes.Enabled = False
            dgvAttributes.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the row under the selected cell, unless that cell is being edited or the row is
    ''' already recorded.
    ''' </summary>
    Private Sub dgvMCMasters_SelectionChanged(sender As Object, e As EventArgs)
        If dgvAttributes.SelectedCells.Count > 0 AndAlso Not dgvAttributes.SelectedCells(0).OwningRow.Equals(_selectedrow) AndAlso Not dgvAttributes.SelectedCells(0).IsInEditMode Then
            _selectedrow = dgvAttributes.SelectedCells(0).OwningRow
        End If
    End Sub

    ''' <summary>
    ''' While a name or value cell is being edited, a blank entry sets the row's error text and
    ''' cancels validation so the editor stays open; a non-blank entry clears the error.
    ''' </summary>
    Private Sub dgvAttributes_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs)
        If dgvAttributes.IsCurrentCellInEditMode Then
            If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub
            If dgvAttributes.Columns(e.ColumnIndex).Name = "colName" Or dgvAttributes.Columns(e.ColumnIndex).Name = "colValue" Then
                If String.IsNullOrWhiteSpace(e.FormattedValue.ToString()) Then
                    dgvAttributes.Rows(e.RowIndex).ErrorText = "Cell value cannot be empty!"
                    e.Cancel = True
                Else
                    dgvAttributes.Rows(e.RowIndex).ErrorText = String.Empty
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click in the insert column commits any edit and passes the row's id, name and value to
    ''' listeners through OnAddToSymbolBuilder; in the frame-builder modes that value is the
    ''' selected page's value or &lt;Not set&gt;.
    ''' </summary>
    Private Sub dgvAttributes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAttributes.CellContentClick
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub
        If dgvAttributes.Columns(e.ColumnIndex).Name = "colInsert" Then
            dgvAttributes.EndEdit()
            If dgvAttributes.Rows(e.RowIndex) IsNot Nothing Then
                Dim _keyValue As New KeyValuePair(Of String, String())(dgvAttributes.Rows(e.RowIndex).Cells(0).Value, New String() {dgvAttributes.Rows(e.RowIndex).Cells(2).Value, dgvAttributes.Rows(e.RowIndex).Cells(3).Value})
                RaiseEvent OnAddToSymbolBuilder(Me, _keyValue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The user-level attributes file; the directory text is joined straight to the file name, so
    ''' it must end with a path separator.
    ''' </summary>
    Private dat_file As String = ElectricalOMCommon.Directories.Dir.CustomAttributes.ToString + "cattr.dat"
    ''' <summary>
    ''' Overwrites the user file with every grid row whose scope cell equals User, reading the grid
    ''' rather than _attributes. Under late binding an empty scope cell also compares equal to User
    ''' (0), so in modes without scopes every named row is written. A missing value is written as
    ''' empty text and a missing cover flag as False.
    ''' </summary>
    Public Sub SaveToFile()
        Dim _doc As XDocument = New XDocument()
        _doc.Add(New XElement("CustomAttributes"))
        For Each r As DataGridViewRow In dgvAttributes.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(2).Value IsNot Nothing AndAlso r.Cells(5).Value = AttributesScope.User Then
                Dim _el As XElement = New XElement("CustomAttribute", New XAttribute("Guid", r.Cells(0).Value), New XAttribute("Name", r.Cells(2).Value),
                                                   New XAttribute("Value", If(r.Cells(3).Value Is Nothing, "", r.Cells(3).Value)), New XAttribute("Cover", If(r.Cells(4).Value Is Nothing, False, r.Cells(4).Value)))
                _doc.Root.Add(_el)
            End If
        Next
        _doc.Save(dat_file)
    End Sub

    ''' <summary>
    ''' Replaces _attributes with the file's entries, all as User scope; with no file the dictionary
    ''' is left empty. A repeated Guid keeps its first entry, and a Cover value that does not parse
    ''' as a Boolean becomes False.
    ''' </summary>
    Public Sub LoadFromFile()
        _attributes = New Dictionary(Of String, (Name As String, Value As String, Cover As Boolean, Scope As AttributesScope))
        If IO.File.Exists(dat_file) Then
            Dim _doc = XDocument.Load(dat_file)
            For Each _el In _doc.Root.Elements
                If _el.Attribute("Guid").Value IsNot Nothing AndAlso _el.Attribute("Name").Value IsNot Nothing AndAlso Not _attributes.ContainsKey(_el.Attribute("Guid").Value) Then
                    Dim _i As Boolean
                    Boolean.TryParse(_el.Attribute("Cover")?.Value, _i)
                    _attributes.Add(_el.Attribute("Guid").Value, (_el.Attribute("Name")?.Value, _el.Attribute("Value")?.Value, _i, AttributesScope.User))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saving first makes the user file match the grid, and the export is a copy of that file, so
    ''' it has the XML format Import reads. The empty check comes after the save, so an empty grid
    ''' still rewrites the user file.
    ''' </summary>
    Private Sub tsmiExport_Click(sender As Object, e As EventArgs) Handles tsmiExport.Click
        'Export user attributes to file
        If [Mode] = AttributesEditorMode.DefaultEdit Then
            dgvAttributes.EndEdit()
            dgvAttributes_UpdateDictionary()
            SaveToFile()
            If dgvAttributes.Rows.Count < 1 Then
                MessageBox.Show("Nothing to export...", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim _ofdlg As SaveFileDialog = New SaveFileDialog()
            _ofdlg.Filter = "EOM Attributes Files (*.eom_attributes)|*.eom_attributes"
            _ofdlg.Title = "Export Global Custom Attributes"
            If _ofdlg.ShowDialog() = DialogResult.OK Then
                Dim _filepath As String = _ofdlg.FileName
                IO.File.Copy(dat_file, _filepath, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Imports entries matched by Guid: an id already in _attributes is overwritten, a new id is
    ''' added, and both become User scope. The grid is rebound, but the user file is written only on
    ''' the next close or focus loss in DefaultEdit.
    ''' </summary>
    Private Sub tsmiImport_Click(sender As Object, e As EventArgs) Handles tsmiImport.Click
        'Import user attributes from file
        dgvAttributes.EndEdit()
        ' Pending grid edits go into _attributes first, or the rebind after the import would
        ' discard them.
        dgvAttributes_UpdateDictionary()
        SaveToFile()
        Dim _ofdlg As OpenFileDialog = New OpenFileDialog()
        _ofdlg.Filter = "EOM Attributes Files (*.eom_attributes)|*.eom_attributes"
        _ofdlg.Title = "Import Global Custom Attributes"
        If _ofdlg.ShowDialog() = DialogResult.OK Then
            Dim _filepath As String = _ofdlg.FileName
            If _attributes IsNot Nothing Then
                If MessageBox.Show("The import operation will overwrite existing custom attributes that have the same name with any custom attributes of the import file! Proceed with import?",
                    "Import", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Exit Sub
            End If
            ' A failure such as unreadable XML is reported in a message box, and the grid is not
            ' rebound.
            Try
                Dim _doc As XDocument = XDocument.Load(_filepath)
                If _attributes Is Nothing Then _attributes = New Dictionary(Of String, (Name As String, Value As String, Cover As Boolean, Scope As AttributesScope))
                If _doc.Root.Elements.Count < 1 Then
                    MessageBox.Show("Nothing to import...", "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For Each _el In _doc.Root.Elements
                    If _el.Attribute("Guid").Value IsNot Nothing AndAlso _el.Attribute("Name").Value IsNot Nothing Then
                        Dim _key As String = _el.Attribute("Guid").Value
                        Dim _name As String = _el.Attribute("Name")?.Value
                        Dim _value As String = _el.Attribute("Value")?.Value
                        Dim _cover As Boolean
                        Boolean.TryParse(_el.Attribute("Cover")?.Value, _cover)
                        If _attributes.ContainsKey(_key) Then
                            _attributes(_key) = (_name, _value, _cover, AttributesScope.User)
                        Else
                            _attributes.Add(_key, (_name, _value, _cover, AttributesScope.User))
                        End If
                    End If
                Next
                dgvAttributes_BindData()
            Catch ex As Exception
                MessageBox.Show("Error importing file! " & ex.Message, "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Promotes every Project-scope row to User: the grid row is marked User and its entry is
    ''' written into the user file, which is loaded first so existing User entries are kept.
    ''' _attributes is not rebuilt here; that happens on the next grid action or close.
    ''' </summary>
    Private Sub tsmiCreateDefault_Click(sender As Object, e As EventArgs) Handles tsmiCreateDefault.Click
        dgvAttributes.EndEdit()
        If dgvAttributes.Rows.Count < 1 Then
            MessageBox.Show("The list is empty!", "Create Defaults", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("This operation will create User custom attributes from Project custom attributes! Proceed?", "Create User defaults", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Exit Sub

        Dim _doc As XDocument
        If IO.File.Exists(dat_file) Then
            _doc = XDocument.Load(dat_file)
        Else
            _doc = New XDocument()
            _doc.Add(New XElement("CustomAttributes"))
        End If

        For Each r As DataGridViewRow In dgvAttributes.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(2).Value IsNot Nothing AndAlso r.Cells(5).Value = AttributesScope.Project Then
                Dim guid As String = r.Cells(0).Value.ToString()
                Dim name As String = r.Cells(2).Value.ToString()
                Dim value As String = If(r.Cells(3).Value Is Nothing, "", r.Cells(3).Value.ToString())
                ' Cover is stored as lower-case text, which Boolean.TryParse accepts on load.
                Dim cover As String = If(r.Cells(4).Value Is Nothing, "false", r.Cells(4).Value.ToString().ToLower())
                Dim newName As String = name
                ' Mark in grid as User
                r.Cells(5).Value = AttributesScope.User
                ' Check if name exists in _doc (for guids other than current)
                Dim nameExists As Boolean = _doc.Root.Elements("CustomAttribute").Any(Function(el) String.Equals(el.Attribute("Name").Value, name, StringComparison.OrdinalIgnoreCase) AndAlso el.Attribute("Guid").Value <> guid)
                ' A clash is any file entry with the same name, ignoring case, under a different
                ' Guid. The suffix is one more than the highest number among the name and its
                ' "name (n)" forms, with the bare name counting as 1: Rev, with Rev and Rev (2) in
                ' the file, becomes Rev (3). Two Project rows both named X become X and X (2),
                ' because rows added earlier in this loop are already in the document.
                If nameExists Then
                    Dim baseName As String = System.Text.RegularExpressions.Regex.Escape(name)
                    Dim pattern As String = "^" & baseName & "(?: \((\d+)\))?$"
                    Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    Dim maxIdx As Integer = 1
                    For Each el In _doc.Root.Elements("CustomAttribute")
                        Dim nm As String = el.Attribute("Name").Value
                        Dim m = regex.Match(nm)
                        If m.Success Then
                            Dim idx = If(m.Groups(1).Success, Integer.Parse(m.Groups(1).Value), 1)
                            If idx >= maxIdx Then maxIdx = idx + 1
                        End If
                    Next
                    newName = $"{name} ({maxIdx})"
                    r.Cells(2).Value = newName
                End If
                ' Add or update entry
                Dim existingEl = _doc.Root.Elements("CustomAttribute").FirstOrDefault(Function(el) el.Attribute("Guid").Value = guid)
                ' An element with the same Guid is updated in place and any other is appended, so
                ' running this twice does not duplicate entries.
                If existingEl IsNot Nothing Then
                    existingEl.SetAttributeValue("Name", newName)
                    existingEl.SetAttributeValue("Value", value)
                    existingEl.SetAttributeValue("Cover", cover)
                Else
                    Dim _el As XElement = New XElement("CustomAttribute", New XAttribute("Guid", guid), New XAttribute("Name", newName),
                                                     New XAttribute("Value", value), New XAttribute("Cover", cover))
                    _doc.Root.Add(_el)
                End If
            End If
        Next
        _doc.Save(dat_file)
    End Sub

    ''' <summary>
    ''' Merges user-file entries whose Guid is not yet in _attributes. When an existing entry
    ''' already has the incoming name, the first such entry is renamed with a numeric suffix and
    ''' marked Project, and the incoming entry keeps the name as User. For example, an existing Rev
    ''' meeting an incoming Rev becomes Rev (2).
    ''' </summary>
    Private Sub tsmiGetFromDefaults_Click(sender As Object, e As EventArgs)
        dgvAttributes.EndEdit()
        ' Grid edits go into _attributes first so the merge and the rebind keep them.
        dgvAttributes_UpdateDictionary()
        If IO.File.Exists(dat_file) Then
            Dim _doc As XDocument = XDocument.Load(dat_file)
            If _attributes Is Nothing Then _attributes = New Dictionary(Of String, (Name As String, Value As String, Cover As Boolean, Scope As AttributesScope))
            For Each _el In _doc.Root.Elements
                If _el.Attribute("Guid").Value IsNot Nothing AndAlso _el.Attribute("Name").Value IsNot Nothing AndAlso Not _attributes.ContainsKey(_el.Attribute("Guid").Value) Then
                    If _attributes.Values.Any(Function(v) v.Name = _el.Attribute("Name").Value) Then
                        Dim _attrName As String = _el.Attribute("Name").Value
                        Dim _key As String = _attributes.FirstOrDefault(Function(kv) kv.Value.Name = _attrName).Key
                        Dim _newAttrName As String
                        Dim baseName As String = System.Text.RegularExpressions.Regex.Escape(_attrName)
                        Dim pattern As String = "^" & baseName & "(?: \((\d+)\))?$"
                        Dim regex As New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                        Dim maxIdx As Integer = 1
                        For Each pair In _attributes
                            Dim m = regex.Match(pair.Value.Name)
                            If m.Success Then
                                Dim idx = If(m.Groups(1).Success, CInt(m.Groups(1).Value), 1)
                                If idx >= maxIdx Then maxIdx = idx + 1
                            End If
                        Next
                        _newAttrName = $"{_attrName} ({maxIdx})"
                        _attributes(_key) = (_newAttrName, _attributes(_key).Value, _attributes(_key).Cover, AttributesScope.Project)
                    End If
                    Dim _i As Boolean
                    Boolean.TryParse(_el.Attribute("Cover")?.Value, _i)
                    _attributes.Add(_el.Attribute("Guid").Value, (_el.Attribute("Name")?.Value, _el.Attribute("Value")?.Value, _i, AttributesScope.User))
                End If
            Next
            dgvAttributes_BindData()
        Else
            MessageBox.Show("User Default Attributes are empty...", "Get from defaults", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Commits and syncs the grid; in DefaultEdit it then rewrites the user file and copies each
    ''' named row's name, value and cover flag into the project globals, adding or updating by id.
    ''' Ids deleted from the grid are not removed from the globals here. The frame-builder modes
    ''' instead notify the host through OnCloseEditor.
    ''' </summary>
    Public Sub CustomAttributesEditor_Closing()
        dgvAttributes.EndEdit()
        dgvAttributes_UpdateDictionary()
        If [Mode] = AttributesEditorMode.DefaultEdit Then
            SaveToFile()
            If _main IsNot Nothing Then
                If _main.ProjectData.GlobalCustomAttributes IsNot Nothing Then
                    Dim _globals = TryCast(_main.ProjectData.GlobalCustomAttributes, Dictionary(Of String, (Name As String, Value As String, Cover As Boolean)))
                    ' The globals hold no scope, so Project and User rows are written the same
                    ' way.
                    For Each r As DataGridViewRow In dgvAttributes.Rows
                        If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(2).Value IsNot Nothing Then
                            If _globals.ContainsKey(r.Cells(0).Value) Then
                                _globals(r.Cells(0).Value) = (r.Cells(2).Value, r.Cells(3).Value, r.Cells(4).Value)
                            Else
                                _globals.Add(r.Cells(0).Value, (r.Cells(2).Value, r.Cells(3).Value, r.Cells(4).Value))
                            End If
                        End If
                    Next
                End If
            End If
        End If
        If [Mode] = AttributesEditorMode.LocalFrameBuilder OrElse [Mode] = AttributesEditorMode.CADFrameBuilder Then
            RaiseEvent OnCloseEditor(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Each focus loss commits edits and, in DefaultEdit, rewrites the user file, so the closing
    ''' steps run even when the host never calls them.
    ''' </summary>
    Private Sub CustomAttributesEditor_LostFocus(sender As Object, e As EventArgs) Handles MyBase.LostFocus
        CustomAttributesEditor_Closing()
    End Sub

    ''' <summary>
    ''' Only DefaultFrameBuilder reacts, asking listeners to reload the attributes; the button is
    ''' visible only in that mode.
    ''' </summary>
    Private Sub tsbRefresh_Click(sender As Object, e As EventArgs) Handles tsbRefresh.Click
        If [Mode] = AttributesEditorMode.LocalFrameBuilder OrElse [Mode] = AttributesEditorMode.CADFrameBuilder OrElse [Mode] = AttributesEditorMode.LocalEdit Then
            Exit Sub
        ElseIf [Mode] = AttributesEditorMode.DefaultFrameBuilder Then
            RaiseEvent OnRefreshAttributes(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Init runs when the control loads, so Mode, the host object and any dictionaries must be set
    ''' before it is shown.
    ''' </summary>
    Private Async Sub CustomAttributesEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Init()
    End Sub
End Class
