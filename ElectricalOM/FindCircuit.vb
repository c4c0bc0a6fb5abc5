''' <summary>
''' Finds the boards and circuits of Supply whose description or cable ID holds the typed text
''' (main.searchByText). Picking a result selects it in the tree and makes it flash, as the quick
''' device changes do; Cancel and closing give the last one back its colour.
''' </summary>
Public Class FindCircuit
    Inherits Form

    Friend Main As main
    Friend Supply As supply
    Private ReadOnly _text As New TextBox With {.Left = 12, .Top = 12, .Width = 300}
    Private WithEvents _find As New Button With {.Left = 320, .Top = 10, .Width = 80}
    Private WithEvents _results As New ListBox With {.Left = 12, .Top = 42, .Width = 388, .Height = 260}
    Private WithEvents _close As New Button With {.Left = 320, .Top = 310, .Width = 80}
    ''' <summary>
    ''' Holds the nodes in the same order as the list rows, so a selected row index is also an index
    ''' into this list.
    ''' </summary>
    Private _found As New List(Of Tree.TreeNode)

    Public Sub New()
        Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Text = If(en, "Find circuit", "Εύρεση κυκλώματος")
        _find.Text = If(en, "Find", "Εύρεση")
        _close.Text = If(en, "Close", "Κλείσιμο")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(412, 344)
        Controls.AddRange(New Control() {_text, _find, _results, _close})
        AcceptButton = _find
        CancelButton = _close
    End Sub

    Private Sub _find_Click(sender As Object, e As EventArgs) Handles _find.Click
        ' A new list for each search keeps indices from an earlier search from reaching the new
        ' rows.
        _found = New List(Of Tree.TreeNode)
        _results.Items.Clear()
        ' Blank text, or a form not yet given Main and Supply, leaves the results empty.
        If Main Is Nothing OrElse Supply Is Nothing OrElse _text.Text.Trim.Length = 0 Then Return
        Main.searchByText(_found, Supply, _text.Text.Trim.ToLower())
        For Each n As Tree.TreeNode In _found
            _results.Items.Add(n.Text)
        Next
        If _found.Count = 0 Then
            _results.Items.Add(If(Electrical2OMeditionFunctions.lang = "_en", "Nothing found", "Δεν βρέθηκε τίποτα"))
        End If
    End Sub

    Private Sub _results_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _results.SelectedIndexChanged
        Dim i As Integer = _results.SelectedIndex
        ' Skips when no row is selected (-1). Also skips the "Nothing found" row, which is index 0
        ' while _found is empty.
        If i < 0 OrElse i >= _found.Count Then Return
        Dim n As element = TryCast(_found(i), element)
        Main.TreeView1.SelectedNode = _found(i)
        _found(i).EnsureVisible()
        ' A node that is not an element is still selected and scrolled into view but does not
        ' flash.
        If n Is Nothing Then Return
        ' The previous element gets its colours back before it is replaced. Then the new element's
        ' current colour is saved and IntervalFlag is reset to 0 before the timer starts.
        Main.Timer2.Stop()
        _restore()
        Main.elementToShow = n
        Main.elementToShowStartColor = n.ForeColor
        Main.IntervalFlag = 0
        Main.Timer2.Start()
    End Sub

    Private Sub _restore()
        If Main.elementToShow IsNot Nothing Then
            Main.elementToShow.ForeColor = Main.elementToShowStartColor
            ' The background is cleared to transparent rather than restored, because only the
            ' foreground colour was saved.
            Main.elementToShow.BackColor = Drawing.Color.Transparent
        End If
    End Sub

    Private Sub _close_Click(sender As Object, e As EventArgs) Handles _close.Click
        Close()
    End Sub

    Private Sub FindCircuit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' If Main was never set, there is no timer to stop and no element to restore.
        If Main Is Nothing Then Return
        Main.Timer2.Stop()
        _restore()
    End Sub
End Class
