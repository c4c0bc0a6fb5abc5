' Picks which of three text boxes gets the next text. It steps through them in turn, 61 then 60
' then 62 and back to 61. If the box whose turn it is has no room, it moves to another box.
Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox60 As TextBox
    Friend WithEvents TextBox61 As TextBox
    Friend WithEvents TextBox62 As TextBox

    Private Function getCurrentTextBox(ByVal current As TextBox, ByVal text As String) As TextBox
        ' Moves one step around the cycle. A box that is not one of the three stays as it is but
        ' still goes through the size check.
        If current Is Me.TextBox61 Then
            current = Me.TextBox60
        ElseIf current Is Me.TextBox60 Then
            current = Me.TextBox62
        ElseIf current Is Me.TextBox62 Then
            current = Me.TextBox61
        End If
        ' Tag holds the length limit. For example, Tag 10 with 8 characters already in the box and
        ' 5 coming in gives 13 > 10, so the other boxes are tried.
        If current.TextLength + text.Length > current.Tag Then
            ' Each fallback box is checked against the limit in the Tag of the box whose turn it
            ' is. If no box fits the text, that box is returned anyway.
            If (current Is Me.TextBox61) And (Me.TextBox60.TextLength + text.Length <= current.Tag) Then
                current = Me.TextBox60
            ElseIf (current Is Me.TextBox61) And (Me.TextBox62.TextLength + text.Length <= current.Tag) Then
                current = Me.TextBox62
            ElseIf (current Is Me.TextBox60) And (Me.TextBox62.TextLength + text.Length <= current.Tag) Then
                current = Me.TextBox62
            ElseIf (current Is Me.TextBox60) And (Me.TextBox61.TextLength + text.Length <= current.Tag) Then
                current = Me.TextBox61
            ElseIf (current Is Me.TextBox62) And (Me.TextBox61.TextLength + text.Length <= current.Tag) Then
                current = Me.TextBox61
            ElseIf (current Is Me.TextBox62) And (Me.TextBox60.TextLength + text.Length <= current.Tag) Then
                current = Me.TextBox60
            End If
        End If
        Return current
    End Function

End Class
