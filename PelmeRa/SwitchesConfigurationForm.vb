' Lets the user pick a saved switch configuration from a drop-down list and shows its switches in
' a read-only grid. Deleting, creating or applying a configuration then goes through the root
' container. The constructor builds the two grid columns and calls PopulateDefault.
' PopulateDefault fills the list from the container and selects the first entry, which raises
' SelectedIndexChanged and so runs PopulateGrid. The delete and new handlers keep the list, the
' grid and the container in step. Apply reads the checkbox column as flags, passes them with the
' selected name to the container, and then refreshes the main window through _main.
Imports DevExpress.Utils.Extensions
Partial Public Class SwitchesConfigurationForm
    Protected _root_container As RootContainer
    Protected _new_switches_configuration_form As NewSwitchesConfiguration
    ''' <summary>
    ''' Declared without a type, so it holds an Object whose members are resolved at run time.
    ''' Nothing here assigns it, yet the Apply handler dereferences it, so the caller must set it
    ''' first.
    ''' </summary>
    Public _main

    Public Sub MakeTopLevel()
        Me.SetTopLevel(True)
    End Sub

    Public Sub New(_root_container As RootContainer)
        InitializeComponent()
        Me._root_container = _root_container
        ' Matches the two columns' minimum widths, 384 + 100 = 484.
        Me.Width = 484
        ConfigurationDataGridView.AllowUserToAddRows = False
        ConfigurationDataGridView.AllowUserToDeleteRows = False
        ConfigurationDataGridView.AllowUserToOrderColumns = False
        ConfigurationDataGridView.AllowUserToResizeColumns = False
        ConfigurationDataGridView.AllowUserToResizeRows = False
        ConfigurationDataGridView.ShowCellToolTips = False
        ConfigurationDataGridView.ShowEditingIcon = False
        ConfigurationDataGridView.RowHeadersVisible = False
        ' Add columns to the DataGridView
        Dim column1 As New DataGridViewTextBoxColumn()
        column1.ReadOnly = True
        column1.MinimumWidth = 384
        ConfigurationDataGridView.Columns.Add(column1)
        ' Add a checkbox column to the DataGridView
        Dim checkColumn As New DataGridViewCheckBoxColumn()
        ' Users cannot toggle this column, and PopulateGrid adds every row with True, so Apply
        ' receives one True per row.
        checkColumn.ReadOnly = True
        checkColumn.MinimumWidth = 100
        ConfigurationDataGridView.Columns.Add(checkColumn)
        ConfigurationDataGridView.Columns(0).HeaderText = "Switch"
        ConfigurationDataGridView.Columns(1).HeaderText = "Applied"

        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.ConfigurationsComboBox.DropDownStyle = ComboBoxStyle.DropDownList
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        ' Selecting index 0 inside PopulateDefault raises SelectedIndexChanged, which fills the
        ' grid before the form is shown.
        PopulateDefault()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub DataGridView1_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles ConfigurationDataGridView.CellContentClick

    End Sub

    Protected Sub ClearGrid()
        Me.ConfigurationDataGridView.Rows.Clear()
    End Sub

    Protected Sub UpdateButtonAvailabilityForEmptyList()
        Me.DeleteConfigurationButton.Enabled = False
        Me.ApplyConfigurationButton.Enabled = False
    End Sub

    Public Sub OnDeleteButtonClicked(sender As Object, e As EventArgs) Handles DeleteConfigurationButton.Click
        Dim _selected_index As Integer
        Dim _selected_item_strin As String

        If MessageBox.Show("Please confirm. This action cannot be undone!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1,
                           CType(&H40000, MessageBoxOptions)) = DialogResult.OK Then
            ' The name is read before the item is removed, because the container deletes
            ' configurations by this description string.
            _selected_index = Me.ConfigurationsComboBox.SelectedIndex
            _selected_item_strin = Me.ConfigurationsComboBox.SelectedItem.ToString()
            Me._root_container._remove_switches_configuration(_selected_item_strin)
            Me.ConfigurationsComboBox.Items.RemoveAt(_selected_index)
            If Me.ConfigurationsComboBox.Items.Count > 0 Then
                Me.ConfigurationsComboBox.SelectedIndex = 0
                ' PopulateGrid clears the rows first, so it rebuilds the grid for the new first
                ' entry even if the index change has already done so.
                Me.PopulateGrid(Nothing, Nothing)
            Else
                ' With nothing left, PopulateGrid must not run, because it indexes Items by
                ' SelectedIndex. Instead the buttons are disabled and the old rows are removed by
                ' hand.
                Me.UpdateButtonAvailabilityForEmptyList()
                Me.ConfigurationsComboBox.SelectedItem = Nothing
                Me.ConfigurationsComboBox.SelectedText = ""
                Me.ClearGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the configuration by its description and adds one row per item. Each row reads "board
    ''' description, source", where the source is a left or right coupling or a 1-based supply
    ''' number. A valid selected index is required.
    ''' </summary>
    Public Sub PopulateGrid(sender As Object, e As EventArgs) Handles ConfigurationsComboBox.SelectedIndexChanged
        Dim _selected_index As Integer
        Dim _selected_item_string As String

        _selected_index = Me.ConfigurationsComboBox.SelectedIndex
        _selected_item_string = Me.ConfigurationsComboBox.Items(_selected_index).ToString()
        Dim _switches_configuration As SwitchesConfiguration = Me._root_container._switches_configurations._find(_selected_item_string)
        Me.ConfigurationDataGridView.Rows.Clear()
        For Each _switches_configuration_item As SwitchesConfigurationItem In _switches_configuration._switches_configuration_items
            Dim _current_switch_string As String = ""

            _current_switch_string = DirectCast(_switches_configuration_item._switchboard.TreeNode, ElectricalOMCommon.element).Description & ", "
            Dim _sb As Primitives.LayoutOM
            _sb = _switches_configuration_item._switchboard
            Dim _phase_factor As Integer = 1
            ' On three-phase boards the supply indices come in groups of three, so they are
            ' divided by 3 before numbering.
            If Not _sb._single_ph Then
                _phase_factor = 3
            End If
            ' If both flags are set, the previous-supply coupling wins.
            If _switches_configuration_item._previous_supply Then
                _current_switch_string &= "Coupled SB L"
            ElseIf _switches_configuration_item._next_supply Then
                _current_switch_string &= "Coupled SB R"
            Else
                _current_switch_string &= "Supply "
                Dim _adjusted_supply As Integer = _switches_configuration_item._supply_index
                ' "\" divides as integers, discarding the remainder. On a three-phase board,
                ' index 6 gives 6 \ 3 + 1 = Supply 3. On a single-phase board, index 2 gives
                ' Supply 3.
                _adjusted_supply = (_adjusted_supply \ _phase_factor) + 1
                _current_switch_string &= _adjusted_supply.ToString()
            End If
            ' The second cell fills the Applied checkbox column.
            Me.ConfigurationDataGridView.Rows.Add(New Object() {_current_switch_string, True})
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the container's configurations in their stored order. When the list
    ''' is empty, only the buttons are updated, and the grid keeps whatever rows it had.
    ''' </summary>
    Public Sub PopulateDefault()
        Me.ConfigurationsComboBox.Items.Clear()
        For Each _switches_configuration As SwitchesConfiguration In Me._root_container._switches_configurations._configurations
            Me.ConfigurationsComboBox.Items.Add(_switches_configuration._description)
        Next
        If Me.ConfigurationsComboBox.Items.Count > 0 Then
            Me.ConfigurationsComboBox.SelectedIndex = 0
            Me.DeleteConfigurationButton.Enabled = True
            Me.ApplyConfigurationButton.Enabled = True
        Else
            UpdateButtonAvailabilityForEmptyList()
        End If
    End Sub

    Private Sub OnNewConfigurationButtonClick(sender As Object, e As EventArgs) Handles NewConfigurationButton.Click

        ' The dialog gets this form and the container. On OK the list is rebuilt and its last
        ' entry is selected, which repopulates the grid.
        Me._new_switches_configuration_form = New NewSwitchesConfiguration(Me, Me._root_container)
        If Me._new_switches_configuration_form.ShowDialog(Me) = DialogResult.OK Then
            Me.PopulateDefault()
            If Me.ConfigurationsComboBox.Items.Count > 0 Then
                Me.ConfigurationsComboBox.SelectedIndex = Me.ConfigurationsComboBox.Items.Count - 1
                Me.DeleteConfigurationButton.Enabled = True
                Me.ApplyConfigurationButton.Enabled = True
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' whatever the result.
        Me._new_switches_configuration_form.Dispose()
    End Sub


    Private Sub OnExitButtonClick(sender As Object, e As EventArgs) Handles ExitButton.Click
        ' Tells the caller the dialog ended without a result.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub OnApplyChangesButtonClick(sender As Object, e As EventArgs) Handles ApplyConfigurationButton.Click
        Dim _ln As Object
        Dim _flags As New List(Of Boolean)
        Dim _r As DataGridViewRow
        Dim _c As DataGridViewCheckBoxCell

        ' Flags are collected in grid row order, so they line up with the configuration's items as
        ' PopulateGrid listed them.
        For Each _r In Me.ConfigurationDataGridView.Rows()
            _c = _r.Cells(1)
            _flags.Add(_c.Value)
        Next
        Me._main.Cursor = Cursors.WaitCursor
        Me._root_container._apply_switches_configuration(Me.ConfigurationsComboBox.SelectedItem.ToString(), _flags)

        ' The zoom setting is saved and turned off while the tree's AfterSelect handler is run
        ' again on the current node, so the view refreshes without zooming. It is restored
        ' afterwards.
        _ln = Me._main.TreeView1.ZoomToNodeAllow
        Me._main.TreeView1.ZoomToNodeAllow = False
        If Me._main.TreeView1.Nodes.Count > 0 AndAlso Me._main.TreeView1.SelectedNode IsNot Nothing Then
            Me._main.TreeView1_AfterSelect(Me._main._TreeView1, New System.Windows.Forms.TreeViewEventArgs(Me._main._TreeView1.SelectedNode, TreeViewAction.Unknown))
        End If
        Me._main.TreeView1.ZoomToNodeAllow = _ln
        ' Set to "*" once a configuration has been applied.
        Me._main.isSave = "*"
        Me._main.Cursor = Cursors.Default
    End Sub


End Class
