' Shows equipment tags and the circuits that carry them, and lets the user jump to any of those
' circuits in the main window's tree. Load gathers tagged supplies from the top level of the main
' tree, and tagged dbs with their child elements. It groups them by tag in Dic and keeps each
' tag's colour in DicColors. Selecting a tag row runs FillCircuits, which lists that tag's nodes
' in the second grid and stores the same list in activeList. Clicking Select then maps the clicked
' row index back to its node.
Imports ElectricalOMCommon

Public Class EquiomentTagLookup
    Friend _main As main
    ''' <summary>
    ''' Each tag maps to its nodes in the order they were found, and duplicates are kept.
    ''' </summary>
    Friend Dic As New Dictionary(Of String, List(Of Tree.TreeNode))
    ''' <summary>
    ''' A tag's colour is overwritten by each node that has that tag, so the last node found sets
    ''' the swatch.
    ''' </summary>
    Dim DicColors As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Row i of DataGridView2 stands for activeList(i), because FillCircuits adds exactly one row
    ''' for each list item, in list order.
    ''' </summary>
    Dim activeList As List(Of Tree.TreeNode)

    ''' <summary>
    ''' A tag that is Nothing or empty is skipped. The first node with a new tag creates that tag's
    ''' list and colour entry.
    ''' </summary>
    Public Sub SetElement(d As element)
        If Not d._EqTag Is Nothing AndAlso d._EqTag.Length > 0 Then
            If Not Dic.ContainsKey(d.EqTag) Then
                Dic.Add(d.EqTag, New List(Of Tree.TreeNode))
                Me.DicColors.Add(d.EqTag, d.EqTagColor)
            End If
            Dic(d.EqTag).Add(d)
            Me.DicColors(d.EqTag) = d.EqTagColor
        End If
    End Sub

    Private Sub EquiomentTagLookup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView1.SuspendLayout()
        ' Only the root nodes of TreeView1 are scanned, so supplies nested deeper are not
        ' collected here.
        For Each d As Tree.TreeNode In _main.TreeView1.Nodes
            If d.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                Dim s As supply = d
                If Not s._EqTag Is Nothing AndAlso s._EqTag.Length > 0 Then
                    If Not Dic.ContainsKey(s._EqTag) Then
                        Dic.Add(s._EqTag, New List(Of Tree.TreeNode))
                        Me.DicColors.Add(s._EqTag, s._EqTagColor)
                    End If
                    Dic(s._EqTag).Add(s)
                    Me.DicColors(s._EqTag) = s._EqTagColor
                End If
            End If
        Next d

        For Each d As db In Me._main.MultiThreadDbs
            SetElement(d)

            For Each n As element In d.Nodes
                ' Spares and nested dbs under a db are left out of the lookup.
                If Not TypeOf (n) Is spare AndAlso Not TypeOf (n) Is db Then
                    SetElement(n)
                End If
            Next n
        Next d

        For Each d As String In Me.DicColors.Keys
            Dim t As Object() = New Object(2) {}
            t(0) = d
            ' The swatch is as wide as column 1 at load time and 20 pixels high. FromArgb reads
            ' the stored integer as packed ARGB.
            Dim bmp As New Bitmap(Me.DataGridView1.Columns(1).Width, 20)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim b As New SolidBrush(Color.FromArgb(Me.DicColors(d)))
            g.FillRectangle(b, New RectangleF(0, 0, Me.DataGridView1.Columns(1).Width, 20))
            b.Dispose()
            g.Dispose()
            t(1) = bmp
            ' The row takes its values before it joins the grid: Mono's Rows.Add(values) adds the
            ' row, and raises the selection change that fills the circuits, before its values are set.
            Dim row As New DataGridViewRow
            row.CreateCells(Me.DataGridView1, t(0), t(1))
            Me.DataGridView1.Rows.Add(row)
        Next

        Me.DataGridView1.ResumeLayout()
    End Sub

    Sub FillCircuits()
        Me.activeList = Nothing
        Me.DataGridView2.SuspendLayout()
        Me.DataGridView2.Rows.Clear()
        If Me.DataGridView1.SelectedRows.Count > 0 Then
            ' Every tag row is built from a DicColors key, and each such key was added to Dic at
            ' the same moment, so this lookup finds its entry.
            Dim l As List(Of Tree.TreeNode) = Me.Dic(CStr(Me.DataGridView1.SelectedRows(0).Cells(0).Value))
            Me.activeList = l
            For Each n As Tree.TreeNode In l
                If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                    Me.DataGridView2.Rows.Add(New Object() {n.Text, "Select"})
                Else
                    Dim r As element = n
                    Me.DataGridView2.Rows.Add(New Object() {r.GetDescriptionWithParent(False), "Select"})
                End If
            Next n
        End If
        Me.DataGridView2.ResumeLayout()
    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
        ' A RowIndex of -1 is the header row, and column 1 is the Select button.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 1 Then
            Me._main.TreeView1.SelectedNode = Me.activeList(e.RowIndex)
        End If
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        FillCircuits()
    End Sub

    Private Sub EquiomentTagLookup_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The closed window fills no more circuits: Mono's Dispose rebinds the grid, which selects a row again.
        RemoveHandler DataGridView1.SelectionChanged, AddressOf DataGridView1_SelectionChanged
        ' Drops the references to the main window and its nodes once the window closes.
        Me._main = Nothing
        Me.Dic = Nothing
        Me.activeList = Nothing
    End Sub

    Private Sub TextBoxSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSearch.TextChanged
        Me.DataGridView1.SuspendLayout()
        Dim firstVisible As DataGridViewRow = Nothing
        For Each r As DataGridViewRow In Me.DataGridView1.Rows
            ' The match ignores case and finds the search text anywhere in the tag, so "mcc" shows
            ' "MCC-01". An empty search box shows every row.
            If Me.TextBoxSearch.Text.Length = 0 OrElse r.Cells(0).Value.ToString.ToLower.Contains(Me.TextBoxSearch.Text.ToLower) Then
                r.Visible = True
                If firstVisible Is Nothing Then
                    firstVisible = r
                End If
            Else
                r.Visible = False
            End If
        Next
        ' If the selected tag is now hidden, the first visible row is selected, which refills the
        ' circuits. If no row is visible, the selection stays as it is.
        If (Me.DataGridView1.SelectedRows.Count > 0) AndAlso (Not Me.DataGridView1.SelectedRows(0).Visible) AndAlso Not firstVisible Is Nothing Then
            firstVisible.Selected = True
        End If
        Me.DataGridView1.ResumeLayout()
    End Sub
End Class
