''' <summary>
''' A dialog for reordering the entries of ListBox1, which hold PelmeRa.LayersItem objects. The Up
''' and Down buttons move one selected entry by one slot, and Button1 re-sorts every entry by
''' _label. The list's own order is the only state kept. OK and Cancel close the form and set
''' DialogResult accordingly.
''' </summary>
Public Class ReorderPages

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs only when there are at least two items, exactly one is selected, and that item is not
    ''' already first; e.g. selected index 2 is removed and reinserted at 1.
    ''' </summary>
    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click
        If ListBox1.Items.Count > 1 Then
            If ListBox1.SelectedIndices.Count = 1 Then
                Dim iIndex As Integer = ListBox1.SelectedIndices(0)
                If iIndex > 0 Then
                    Dim itemTmp As Object = ListBox1.Items(iIndex)
                    ListBox1.Items.Remove(itemTmp)
                    ListBox1.Items.Insert(iIndex - 1, itemTmp)
                    ' Reselecting the moved item keeps it highlighted, so repeated clicks keep
                    ' moving the same entry.
                    ListBox1.SelectedItem = itemTmp
                End If
            End If
        End If
    End Sub

    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        If ListBox1.Items.Count > 1 Then
            If ListBox1.SelectedIndices.Count = 1 Then
                Dim iIndex As Integer = ListBox1.SelectedIndices(0)
                ' The last index, Count - 1, cannot move lower; with three items only indices 0
                ' and 1 pass.
                If iIndex < ListBox1.Items.Count - 1 Then
                    Dim itemTmp As Object = ListBox1.Items(iIndex)
                    ListBox1.Items.Remove(itemTmp)
                    ListBox1.Items.Insert(iIndex + 1, itemTmp)
                    ListBox1.SelectedItem = itemTmp
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the items into a typed list so they can be sorted with a comparer on _label; any item
    ''' that is not a LayersItem makes the cast in the loop throw.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim List As New List(Of PelmeRa.LayersItem)
        For Each item As PelmeRa.LayersItem In Me.ListBox1.Items
            List.Add(item)
        Next
        List.Sort(Function(x, y) x._label.CompareTo(y._label))

        ' Suppresses redrawing while the list is cleared and refilled.
        Me.ListBox1.BeginUpdate()

        Me.ListBox1.Items.Clear()

        For Each item As PelmeRa.LayersItem In List
            Me.ListBox1.Items.Add(item)
        Next

        Me.ListBox1.EndUpdate()
    End Sub

End Class
