' Lets the user keep named scenarios of on/off states for the distribution boards and final
' circuits under one supply, and apply one of them to the project. On load, the supply's boards
' are flattened into DBs and the project's scenarios for this supply are gathered into Scenarios,
' whose order matches the list box items. Choosing a scenario fills the board grid, choosing a
' board row fills the circuit grid, and checkbox edits go into the scenario's state dictionary
' keyed by element name. Applying copies every stored state onto the matching tree element inside
' an undo block, recalculates, redraws and closes with OK.
Imports System.ComponentModel
Imports ElectricalOMCommon
Public Class ActiveScenarios
    Public main As main
    Public Supply As ElectricalOMCommon.supply
    ''' <summary>
    ''' Boards under Supply in depth-first order; row i of the board grid is always DBs(i), because
    ''' loadScenario adds rows in this order.
    ''' </summary>
    Private DBs As New List(Of ElectricalOMCommon.db)
    ''' <summary>
    ''' Kept parallel to ListBoxScenarios.Items, so the list box's SelectedIndex is used directly as
    ''' an index here.
    ''' </summary>
    Private Scenarios As New List(Of ElectricalOMCommon.ActiveScenario)
    ''' <summary>
    ''' While set, ListBoxScenarios_SelectedIndexChanged does nothing, so adding the new item does
    ''' not load a half-built scenario.
    ''' </summary>
    Private underCreation As Boolean = False
    ''' <summary>
    ''' While set, the grid, text box and selection handlers return at once, so filling the controls
    ''' does not write values back into the scenario.
    ''' </summary>
    Private underLoad As Boolean = False
    ''' <summary>
    ''' Set only when a scenario is applied, from the list box text of the chosen item.
    ''' </summary>
    Friend SelectedDescription As String
    ''' <summary>
    ''' Clears both grids and lists one row per board with the scenario's stored state. A board the
    ''' scenario has no key for yet shows its saved state, and that state is added as the key, so
    ''' the dictionary grows to cover boards added after the scenario was made.
    ''' </summary>
    Public Sub loadScenario(a As ElectricalOMCommon.ActiveScenario)
        DataGridViewDBs.ClearSelection()
        DataGridViewDBs.Rows.Clear()
        DataGridViewFCs.ClearSelection()
        DataGridViewFCs.Rows.Clear()
        For Each db As db In DBs
            Dim activeS As Boolean = db.IsActiveSaved
            If a.ElementsActiveState.ContainsKey(db.Name) Then
                activeS = a.ElementsActiveState.Item(db.Name)
            Else
                a.ElementsActiveState.Add(db.Name, activeS)
            End If
            DataGridViewDBs.Rows.Add(db.Name, db.Description, activeS, Nothing)
        Next
    End Sub
    ''' <summary>
    ''' Writes the current saved state of this board, of every board nested under it, and of their
    ''' final circuits into the selected scenario, overwriting keys already there. Unlike
    ''' ButtonCreate_Click, it does not skip spare or PFC circuits.
    ''' </summary>
    Private Sub CreateScenario(db As db)
        Dim scenario As ElectricalOMCommon.ActiveScenario = Scenarios.Item(ListBoxScenarios.SelectedIndex)
        If Not scenario.ElementsActiveState.ContainsKey(db.Name) Then
            scenario.ElementsActiveState.Add(db.Name, db.IsActiveSaved)
        Else
            scenario.ElementsActiveState.Item(db.Name) = db.IsActiveSaved
        End If
        For Each el As element In db.Nodes
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.TypeDB Then
                CreateScenario(CType(el, db))
            ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.TypeFC Then
                If Not scenario.ElementsActiveState.ContainsKey(el.Name) Then
                    scenario.ElementsActiveState.Add(el.Name, el.IsActiveSaved)
                Else
                    scenario.ElementsActiveState.Item(el.Name) = el.IsActiveSaved
                End If

            End If
        Next
    End Sub
    Private Sub ButtonCreate_Click(sender As Object, e As EventArgs) Handles ButtonCreate.Click
        ' An empty description is refused before anything is added to the project.
        If TextBoxDescripionNew.Text.Length = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please specify a description first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Παρακαλώ ορίστε πρώτα μια περιγραφή!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        Dim scenario As New ElectricalOMCommon.ActiveScenario
        ' Set before the list box item is added, so the selection handler ignores the change.
        underCreation = True
        scenario.Supply = Supply
        scenario.Description = TextBoxDescripionNew.Text
        ' The item text is the supply text, " ==> " and the description, the same format
        ' ActiveScenarios_Load uses.
        ListBoxScenarios.Items.Add(Supply.Text & " ==> " & scenario.Description)
        ElectricalOMCommon.Functions._ProjectData(main).ActiveScenarios.Add(scenario)
        ' Added to the project data and to the local list together, so the new scenario is also in
        ' the project's list.
        Scenarios.Add(scenario)
        ' DBs is already flattened, so only the direct children of each board are read here.
        For Each db As ElectricalOMCommon.db In DBs
            If scenario.ElementsActiveState.ContainsKey(db.Name) Then
                scenario.ElementsActiveState.Item(db.Name) = db.IsActiveSaved
            Else
                scenario.ElementsActiveState.Add(db.Name, db.IsActiveSaved)
            End If
            For Each el As ElectricalOMCommon.element In db.Nodes
                If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.TypeFC Then
                    With el
                        ' Circuits that are spare or PFC are skipped here, as in the final circuit grid.
                        If Not (.TypeElement.IsPFC Or .TypeElement.IsSpare) Then
                            If scenario.ElementsActiveState.ContainsKey(.Name) Then
                                scenario.ElementsActiveState.Item(.Name) = .IsActiveSaved
                            Else
                                scenario.ElementsActiveState.Add(.Name, .IsActiveSaved)
                            End If
                        End If
                    End With

                End If
            Next
        Next
        underCreation = False
        ' Selecting the new item after underCreation is cleared makes the selection handler load
        ' it into the grids.
        ListBoxScenarios.SelectedIndex = Scenarios.IndexOf(scenario)
    End Sub
    Private Sub DataGridViewDBs_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridViewDBs.SelectionChanged
        ' The board grid is refilled by loadScenario, so selection changes during a load are
        ' ignored.
        If underLoad Then Exit Sub
        If underLoad Or ListBoxScenarios.SelectedIndex < 0 Then Exit Sub
        Dim scenario As ElectricalOMCommon.ActiveScenario = Scenarios.Item(ListBoxScenarios.SelectedIndex)
        If scenario Is Nothing Then Exit Sub
        If DataGridViewDBs.SelectedRows.Count > 0 Then
            ' The row index is also the index into DBs, because both follow the same order.
            Dim index As Integer = DataGridViewDBs.Rows.IndexOf(DataGridViewDBs.SelectedRows.Item(0))
            Dim db As db = DBs.Item(index)
            DataGridViewFCs.ClearSelection()
            DataGridViewFCs.Rows.Clear()
            For Each fc As element In db.Nodes
                If fc.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.TypeFC Then
                    With fc
                        If Not (.TypeElement.IsPFC Or .TypeElement.IsSpare) Then
                            ' As in loadScenario, a circuit without a key shows its saved state
                            ' and that state is stored as its key.
                            Dim activeS As Boolean = .IsActiveSaved
                            If scenario.ElementsActiveState.ContainsKey(.Name) Then
                                activeS = scenario.ElementsActiveState.Item(.Name)
                            Else
                                scenario.ElementsActiveState.Add(.Name, activeS)
                            End If
                            DataGridViewFCs.Rows.Add(.Name, .Description, activeS, Nothing)
                        End If
                    End With
                End If
            Next
        End If
    End Sub
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        ' When underCreation is set, the selection check and the confirmation prompt are skipped.
        If Not underCreation Then
            If ListBoxScenarios.SelectedIndex < 0 Then
                If lang = "_en" Then
                    MessageBox.Show("Please select a scenario to load", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Παρακαλώ επιλέξτε ένα σενάριο για φόρτωση", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Exit Sub
            End If
            If lang = "_en" Then
                If MessageBox.Show("Please confirm loading", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            Else
                If MessageBox.Show("Παρακαλώ επιβεβαιώστε τη φόρτωση", "Μήνυμα", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
        End If
        underLoad = True
        With main
            ' All state changes are made between BeginUndo and EndUndo, using the index BeginUndo
            ' returned.
            Dim undoIndex As Integer = main.BeginUndo("Operation Scenario", True, False)
            ' The keys hold both board and circuit names; each is looked up by name in the
            ' supply's tree.
            For Each db As String In Scenarios.Item(ListBoxScenarios.SelectedIndex).ElementsActiveState.Keys
                SetActiveToElementByKey(db, Scenarios.Item(ListBoxScenarios.SelectedIndex).ElementsActiveState.Item(db))
            Next
            main.EndUndo(undoIndex)
            ' Recalculation and redraw run once, after all states are set, and isSave is set to
            ' "*".
            .updatecalcs(False)
            ._schematics_control.ActiveDoc.Redraw(True)
            .isSave = "*"
        End With
        underLoad = False
        SelectedDescription = ListBoxScenarios.SelectedItem.ToString
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    ''' <summary>
    ''' Adds the board, then recurses into its child boards before the next sibling. Example: a
    ''' supply with board A holding board B, followed by board C, gives DBs = A, B, C.
    ''' </summary>
    Private Sub AddDb(db As db)
        DBs.Add(db) : For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.TypeDB Then
                AddDb(n)
            End If
        Next
    End Sub
    Private Sub SetLang()
        ' Only English texts are set here; for any other language the designer texts stay as they
        ' are.
        If lang = "_en" Then
            Text = "Load calculation scenarios"
            ButtonCreate.Text = "Create"
            GroupBox1.Text = "Create a new scenario"
            GroupBox2.Text = "Created scenarios"
            GroupBox3.Text = "Details of the selected scenario"
            Label2.Text = "Description"
            Label3.Text = "Notes"
            Label4.Text = "Distribution circuits"
            Label5.Text = "Final circuits"
            ButtonLoad.Text = "Apply Scenario"
            ButtonDelete.Text = "Delete"
            Description.HeaderText = "Description"
            ActiveState.HeaderText = "Active"
            DescriptionFC.HeaderText = "Description"
            ActiveStateFC.HeaderText = "Active"
        End If
    End Sub
    Private Sub ActiveScenarios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLang()
        ' With no supply or no child nodes, the form shows a message and closes from its own Load
        ' event.
        If Supply Is Nothing OrElse Supply.Nodes.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("No circuits found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Δεν υπάρχουν κυκλώματα!", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Close()
            Exit Sub
        End If
        ' Only boards are taken from the supply's direct children; circuits fed directly from the
        ' supply get no grid row.
        For Each subDB As element In Supply.Nodes
            If subDB.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.TypeDB Then AddDb(subDB)
        Next
        For Each scen As ElectricalOMCommon.ActiveScenario In ElectricalOMCommon.Functions._ProjectData(main).ActiveScenarios
            ' Scenarios are matched to this supply by reference, not by name or text.
            If scen.Supply Is Supply Then
                Scenarios.Add(scen)
                ListBoxScenarios.Items.Add(Supply.Text & " ==> " & scen.Description)
            End If
        Next
    End Sub
    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        If ListBoxScenarios.SelectedIndex < 0 Then
            If lang = "_en" Then
                MessageBox.Show("Please select a scenario to delete", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Παρακαλώ επιλέξτε ένα σενάριο για διαγραφή", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Exit Sub
        End If
        If lang = "_en" Then
            If MessageBox.Show("Please confirm deletion", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Else
            If MessageBox.Show("Παρακαλώ επιβεβαιώστε τη διαγραφή", "Μήνυμα", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        ' The scenario is removed from the project list, the local list and the list box, which
        ' keeps the local list and the list box parallel.
        Dim scen As ElectricalOMCommon.ActiveScenario = Scenarios.Item(ListBoxScenarios.SelectedIndex)
        ElectricalOMCommon.Functions._ProjectData(main).ActiveScenarios.Remove(scen)
        Scenarios.Remove(scen)
        ListBoxScenarios.Items.RemoveAt(ListBoxScenarios.SelectedIndex)
        ' Selecting the first remaining item reloads the grids for that scenario.
        If ListBoxScenarios.Items.Count > 0 Then
            ListBoxScenarios.SelectedIndex = 0
        End If
    End Sub
    Private Sub TextBoxDescriptionLoaded_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDescriptionLoaded.TextChanged
        If underLoad Or ListBoxScenarios.SelectedIndex < 0 Then Exit Sub
        If Scenarios.Item(ListBoxScenarios.SelectedIndex) Is Nothing Then Exit Sub
        Scenarios.Item(ListBoxScenarios.SelectedIndex).Description = TextBoxDescriptionLoaded.Text
        ' The list box item text is replaced with the plain description, without the supply
        ' prefix.
        ListBoxScenarios.Items.Item(ListBoxScenarios.SelectedIndex) = TextBoxDescriptionLoaded.Text
    End Sub
    Private Sub TextBoxComment_TextChanged(sender As Object, e As EventArgs) Handles TextBoxComment.TextChanged
        If underLoad Or ListBoxScenarios.SelectedIndex < 0 Then Exit Sub
        If Scenarios.Item(ListBoxScenarios.SelectedIndex) Is Nothing Then Exit Sub
        Scenarios.Item(ListBoxScenarios.SelectedIndex).Notes = TextBoxComment.Text
    End Sub
    Private Sub DataGridViewDBs_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewDBs.CellContentClick, DataGridViewFCs.CellContentClick
        If underLoad Or ListBoxScenarios.SelectedIndex < 0 Then Exit Sub
        ' Committing on the checkbox click raises CellValueChanged at once, not only when the cell
        ' loses focus. Column 2 is the Active column in both grids.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 2 Then
            CType(sender, DataGridView).CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    Private Sub DataGridViewDBs_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewDBs.CellValueChanged, DataGridViewFCs.CellValueChanged
        If underLoad Or ListBoxScenarios.SelectedIndex < 0 Then Exit Sub
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 2 Then
            ' Column 0 holds the element name, which is the key in the scenario's dictionary; one
            ' handler serves both grids, because they share this column layout.
            Dim name As String = CType(sender, DataGridView).Rows.Item(e.RowIndex).Cells.Item(0).Value
            Dim activeS As Boolean = CType(sender, DataGridView).Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).Value
            Scenarios.Item(ListBoxScenarios.SelectedIndex).ElementsActiveState.Item(name) = activeS
        End If
    End Sub
    Private Sub SetActiveToElementByKey(k As String, isActive As Boolean)
        ' Only the first element Find returns is used, and it is changed only if it is a final
        ' circuit or a board; any other key is ignored.
        Dim searchedElements() As ElectricalOMCommon.Tree.TreeNode = Supply.Nodes.Find(k, True)
        If searchedElements.Length > 0 AndAlso (searchedElements(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.TypeFC Or searchedElements(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.TypeDB) Then
            CType(searchedElements(0), element).IsActiveSaved = isActive
        End If
    End Sub
    Private Sub ListBoxScenarios_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxScenarios.SelectedIndexChanged
        ' During creation, ButtonCreate_Click sets the index itself once the scenario is complete.
        If underCreation Then Exit Sub
        underLoad = True
        ' With no selection, the details are emptied and the details group is disabled.
        If ListBoxScenarios.SelectedIndex < 0 Then
            TextBoxComment.Text = ""
            TextBoxDescriptionLoaded.Text = ""
            DataGridViewDBs.Rows.Clear()
            DataGridViewFCs.Rows.Clear()
            GroupBox3.Enabled = False
            ' underLoad is reset before the early exit so the other handlers work again.
            underLoad = False
            Exit Sub
        Else
            GroupBox3.Enabled = True
            loadScenario(Scenarios.Item(ListBoxScenarios.SelectedIndex))
            ' The text boxes are filled while underLoad is still set, so their TextChanged
            ' handlers do not write back.
            TextBoxDescriptionLoaded.Text = Scenarios.Item(ListBoxScenarios.SelectedIndex).Description
            TextBoxComment.Text = Scenarios.Item(ListBoxScenarios.SelectedIndex).Notes
            ' underLoad is cleared before the first board row is selected, so SelectionChanged
            ' runs and fills the circuit grid for it.
            underLoad = False
            DataGridViewDBs.ClearSelection()
            If DataGridViewDBs.Rows.Count > 0 Then
                DataGridViewDBs.Rows.Item(0).Selected = True
            End If
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub
    Private Sub ActiveScenarios_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' The handlers do nothing from here on: Mono's Dispose clears the grids' selection, which
        ' raises SelectionChanged after the references below are gone.
        underLoad = True
        main = Nothing
        Supply = Nothing
        DBs = Nothing
        Scenarios = Nothing
    End Sub
End Class
