''' <summary>
''' Dialog that searches one symbol category, picked by selected_c from sym.categories_listview, and
''' lists copies of the matching items in ListView1. Find runs when the form loads and again on
''' every change to TextBox1. Both sym and selected_c must be set before the form loads.
''' </summary>
Public Class FindCadPlanSymbol
    Friend sym As SymbolsLibraryControlPlanTAB
    Friend selected_c As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private _under_find As Boolean
    Sub Find()
        Me._under_find = True
        ListView1.BeginUpdate()
        ListView1.Clear()
        Dim show_all As Boolean = Text.Length = 0
        For Each lvi As ListViewItem In sym.categories_listview(selected_c).Items
            ' Both sides are lowered, so typing "LA" matches an item named "Lamp".
            If show_all OrElse lvi.Text.ToLower.Contains(TextBox1.Text.ToLower) Then
                ' Cloning leaves the source list view's items in place, and Tag links each copy
                ' back to its original item.
                Dim lvi_copy As ListViewItem = DirectCast(lvi.Clone, ListViewItem)
                lvi_copy.Tag = lvi
                ListView1.Items.Add(lvi_copy)
            End If
        Next
        ListView1.EndUpdate()
        Me._under_find = False
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Me.Find()
    End Sub

    Private Sub FindCadPlanSymbol_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sharing the source's image list lets the clones' image indices show the same symbol
        ' pictures.
        ListView1.LargeImageList = Me.sym.categories_listview(Me.selected_c).LargeImageList
        Me.Find()
    End Sub

    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        ' A double-click that lands on no item is ignored.
        If ListView1.SelectedItems.Count > 0 Then
            OK_Button.PerformClick()
        End If
    End Sub
End Class
