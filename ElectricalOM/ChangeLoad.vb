''' <summary>
''' Quick load changes: every final circuit under Supply with its load (W) and a new-load column to
''' edit. OK writes the changed loads in one undo step; picking a row makes its circuit flash in the
''' tree, as the quick device changes do.
''' </summary>
Public Class ChangeLoad
    Inherits Form

    Friend Main As main
    Friend Supply As supply
    Private WithEvents _grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
        .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
    Private WithEvents OK_Button As New Button With {.Text = "OK"}
    Private WithEvents Cancel_Button As New Button
    ''' <summary>
    ''' Holds the listed circuits in grid-row order, so row i always belongs to _circuits(i). Both
    ''' RowEnter and the OK handler depend on this pairing.
    ''' </summary>
    Private ReadOnly _circuits As New List(Of element)

    Public Sub New()
        Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Text = If(en, "Quick load changes", "Γρήγορες αλλαγές φορτίων")
        Cancel_Button.Text = If(en, "Cancel", "Άκυρο")
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(640, 420)
        _grid.Columns.Add("Circuit", If(en, "Circuit", "Κύκλωμα"))
        _grid.Columns.Add("Load", If(en, "Load (W)", "Φορτίο (W)"))
        _grid.Columns.Add("NewLoad", If(en, "New load (W)", "Νέο φορτίο (W)"))
        ' Only the new-load column is left editable, so the circuit name and the current load
        ' can't be changed by mistake.
        _grid.Columns(0).ReadOnly = True
        _grid.Columns(1).ReadOnly = True
        _grid.Columns(0).FillWeight = 250
        _buttons.Controls.AddRange(New Control() {Cancel_Button, OK_Button})
        Controls.Add(_grid)
        Controls.Add(_buttons)
        CancelButton = Cancel_Button
    End Sub

    Private Sub ChangeLoad_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' When Supply is not set, the grid stays empty and OK closes without changing anything.
        If Supply IsNot Nothing Then _add_circuits(Supply)
    End Sub

    ''' <summary>
    ''' Walks the tree depth first. A circuit's own children are searched right after it is added,
    ''' so nested circuits appear straight below their parent.
    ''' </summary>
    Private Sub _add_circuits(parent As Tree.TreeNode)
        For Each n As Tree.TreeNode In parent.Nodes
            If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso TypeOf n Is element AndAlso Not TypeOf n Is spare Then
                Dim el As element = CType(n, element)
                _circuits.Add(el)
                ' The row label uses the board's Description when the parent is a db, and the
                ' node's Text otherwise.
                Dim board As String = If(TypeOf parent Is db, CType(parent, db).Description, parent.Text)
                _grid.Rows.Add(board & " --> " & el.Description, el.watt, el.watt)
            End If
            If n.Nodes.Count > 0 Then _add_circuits(n)
        Next
    End Sub

    Private Sub _grid_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.RowEnter
        ' Header rows (index −1) and any row past the circuit list are ignored.
        If Main Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= _circuits.Count Then Return
        ' The timer is stopped before the previous circuit's colours are restored, so no tick can
        ' repaint it during the swap.
        Main.Timer2.Stop()
        _restore()
        Main.elementToShow = _circuits(e.RowIndex)
        ' The start colour is saved here so _restore can put the circuit back exactly as it was.
        Main.elementToShowStartColor = _circuits(e.RowIndex).ForeColor
        Main.IntervalFlag = 0
        Main.Timer2.Start()
    End Sub

    Private Sub _restore()
        If Main.elementToShow IsNot Nothing Then
            Main.elementToShow.ForeColor = Main.elementToShowStartColor
            Main.elementToShow.BackColor = Drawing.Color.Transparent
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' EndEdit commits a cell that is still being edited, so the value just typed is the one
        ' checked.
        _grid.EndEdit()
        Dim changes As New List(Of KeyValuePair(Of element, Double))
        For i As Integer = 0 To _circuits.Count - 1
            Dim w As Double
            ' An empty cell fails to parse, and a negative value is rejected too. The first bad
            ' row gets the focus and nothing is written.
            If Not Double.TryParse(CStr(_grid.Rows(i).Cells(2).Value), w) OrElse w < 0 Then
                _grid.CurrentCell = _grid.Rows(i).Cells(2)
                MessageBox.Show(If(Electrical2OMeditionFunctions.lang = "_en", "Please enter a load of 0 W or more", "Παρακαλώ εισάγετε φορτίο 0 W ή μεγαλύτερο"), "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' Only loads that differ are collected. For example, leaving 1500 as 1500 adds no
            ' change.
            If w <> _circuits(i).watt Then changes.Add(New KeyValuePair(Of element, Double)(_circuits(i), w))
        Next
        If changes.Count > 0 Then
            ' All writes sit between one BeginUndo and EndUndo pair, so a single undo reverts them
            ' together. With no changes, no undo step is made and the file is not marked as
            ' changed.
            Dim id As Integer = Main.BeginUndo("Load changes", False, False)
            For Each c In changes
                c.Key.watt = c.Value
            Next
            Main.EndUndo(id)
            Main.isSave = "*"
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Whether the dialog closes through OK or Cancel, the flashing stops and the last circuit gets
    ''' its colours back.
    ''' </summary>
    Private Sub ChangeLoad_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Main Is Nothing Then Return
        Main.Timer2.Stop()
        _restore()
    End Sub
End Class
