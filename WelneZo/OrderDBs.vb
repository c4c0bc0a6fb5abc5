' Lets the user reorder the DBTest entries that have rows, search them by description and sort
' them, then writes the chosen order back into the caller's DBs list when OK is pressed. DBs and
' _main are set by the caller before the form is shown. The list box is the working copy: the
' move, find and sort handlers change it. The OK handler copies its order into DBs and puts
' entries that were not listed after the listed ones.
Imports System.ComponentModel
Imports ElectricalOMCommon

Public Class OrderDBs
    ''' <summary>
    ''' Caller-owned list. On OK it is rebuilt in place, so the caller sees the new order in the
    ''' same list object.
    ''' </summary>
    Friend DBs As List(Of DBTest)
    Friend _main
    ''' <summary>
    ''' Cached matches for the current search text. It stays Nothing until a search finds at least
    ''' one match.
    ''' </summary>
    Private found As List(Of DBTest)
    Private nextIndex As Integer = 0
    Private Sub ButtonMoveUp_Click(sender As Object, e As EventArgs) Handles ButtonMoveUp.Click
        ' Acts only when one item is selected and the list has two or more. The same object is
        ' removed and reinserted one slot higher, then reselected so repeated clicks keep moving
        ' it.
        If ListBox1.Items.Count > 1 AndAlso ListBox1.SelectedIndices.Count = 1 Then
            Dim sel = ListBox1.SelectedIndices(0)
            If sel > 0 Then
                Dim item = ListBox1.Items(sel)
                ListBox1.Items.Remove(item)
                ListBox1.Items.Insert(sel - 1, item)
                ListBox1.SelectedItem = item
            End If

        End If
    End Sub

    Private Sub ButtonMoveDown_Click(sender As Object, e As EventArgs) Handles ButtonMoveDown.Click
        If ListBox1.Items.Count > 1 AndAlso ListBox1.SelectedIndices.Count = 1 Then
            Dim sel = ListBox1.SelectedIndices(0)
            ' The last item cannot move down. In a list of 4, only indices 0 to 2 qualify.
            If sel < ListBox1.Items.Count - 1 Then
                Dim item = ListBox1.Items(sel)
                ListBox1.Items.Remove(item)
                ListBox1.Items.Insert(sel + 1, item)
                ListBox1.SelectedItem = item
            End If

        End If
    End Sub

    Private Sub OrderDBs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each dbTst In DBs
            ' Tests with no rows are not listed, but they stay in DBs.
            If dbTst.DBRows.Count > 0 Then
                ListBox1.Items.Add(dbTst)
            End If
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Removing the listed items leaves only the unlisted ones. For example, with DBs [A(no
        ' rows), B, C] and the list showing C, B, the result is [C, B, A].
        For Each it As DBTest In ListBox1.Items
            DBs.Remove(it)
        Next
        Dim oldDBs As New List(Of DBTest)(DBs.ToArray)
        DBs.Clear()
        For Each it As DBTest In ListBox1.Items

            DBs.Add(it)
        Next
        DBs.AddRange(oldDBs.ToArray)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonFind_Click(sender As Object, e As EventArgs) Handles ButtonFind.Click
        ' Matching is a case-insensitive substring search on Description and is built only once
        ' per text. If nothing matches, found stays Nothing and the next click searches again.
        If found Is Nothing AndAlso TextBoxEx1.Text.Length > 0 Then
            For Each item As DBTest In ListBox1.Items
                If item.Description.ToLower.Contains(TextBoxEx1.Text.ToLower) Then
                    If found Is Nothing Then
                        found = New List(Of DBTest)
                    End If
                    found.Add(item)
                End If
            Next
        End If
        If Not found Is Nothing AndAlso found.Count > 0 Then
            ' Wraps around. With 3 matches, clicks show 1/3, 2/3, 3/3, then 1/3 again.
            If nextIndex >= found.Count Then
                nextIndex = 0
            End If
            ListBox1.SelectedItem = found(nextIndex)
            ButtonFind.Text = "  " & CStr(nextIndex + 1) & "/" & CStr(found.Count)
            nextIndex += 1
        End If
    End Sub

    Private Sub TextBoxEx1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEx1.TextChanged
        ' Any edit discards the cached matches, so the next Find searches again.
        found = Nothing
        nextIndex = 0
        ButtonFind.Text = "  Find"
    End Sub
    Private Sub TextBoxEx1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxEx1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ButtonFind.PerformClick()
            ' Stops the Enter key from also being processed by the text box.
            e.SuppressKeyPress = True
            e.Handled = True
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim frmSort As New DBSort
        If frmSort.ShowDialog = DialogResult.OK Then
            ListBox1.BeginUpdate()
            ListBox1.Items.Clear()
            ' _main has no declared type, so MultiThreadDbs is resolved at run time.
            Dim dbList As List(Of db) = _main.MultiThreadDbs
            If frmSort.RadioButton1.Checked Then
                'auto created ones in the order of the database list
                Dim autoTests As List(Of DBTest) = DBs.FindAll(Function(t) t.auto_created)
                ' Orders auto-created tests by the position of their db in dbList. IndexOf gives
                ' -1 for a db that is absent, so such tests sort first.
                autoTests.Sort(Function(a, b)
                             If a.auto_created AndAlso b.auto_created Then

                                 Dim ia As Integer = dbList.IndexOf(a.db)
                                 Dim ib As Integer = dbList.IndexOf(b.db)

                                 If ia < ib Then
                                     Return -1
                                 ElseIf ia > ib Then
                                     Return 1
                                 Else
                                     Return 0
                                 End If
                             End If
                             Return 0
                         End Function)
                Dim k As Integer = 0
                ' Puts the sorted auto tests back into the slots auto tests held, so other tests
                ' keep their places. For example, [A1, M, A2] sorted to [A2, A1] becomes [A2, M,
                ' A1].
                For i As Integer = 0 To DBs.Count - 1
                    If DBs(i).auto_created Then
                        DBs(i) = autoTests(k)
                        k += 1
                    End If
                Next

            ElseIf frmSort.RadioButton2.Checked Then
                DBs.Sort(Function(a, b)
                             ' Higher Status comes first. List.Sort is not stable, so entries with
                             ' equal Status may change order.
                             If a.Status > b.Status Then
                                 Return -1
                             ElseIf b.Status > a.Status Then
                                 Return 1
                             Else
                                 Return 0
                             End If
                         End Function)

            End If
            'List the sorted dbs
            For Each dbT In DBs
                ' Every entry of DBs is listed here, including those without rows.
                ListBox1.Items.Add(dbT)
            Next
            ListBox1.EndUpdate()
        End If
    End Sub

    Private Sub OrderDBs_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Drops the reference to the caller's main object when the form closes.
        _main = Nothing
    End Sub
End Class
