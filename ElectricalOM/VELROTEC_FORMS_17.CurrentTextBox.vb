' Chooses which box in one of two groups of text boxes gets the next piece of text, so that
' successive writes move round each group in a fixed order. Each call steps from the box passed in
' to the next box in its group. If that box would go over its length limit, the call tries the
' other boxes in cycle order. Callers pass the returned box back in on the next call to continue
' the rotation.
Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    Private Function getCurrentTextBox2(current As TextBox, text As String) As TextBox

        ' Steps one place round the cycle 63, 64, 66, 65. A box outside this group is returned
        ' unchanged, because none of the fallback branches matches it.
        If current Is TextBox63 Then
            current = TextBox64
        ElseIf current Is TextBox64 Then
            current = TextBox66
        ElseIf current Is TextBox66 Then
            current = TextBox65
        ElseIf current Is TextBox65 Then
            current = TextBox63
        End If

        ' The limit comes from the rotated box's Tag, compared as a number. Later candidates are
        ' measured against this same limit, not against their own Tag.
        If current.TextLength + text.Length > current.Tag Then
            ' Candidates are tried in cycle order after the rotated box. If none of them fits, the
            ' rotated box is returned even though it is over the limit.
            If current Is TextBox63 And TextBox64.TextLength + text.Length <= current.Tag Then
                current = TextBox64
            ElseIf current Is TextBox63 And TextBox66.TextLength + text.Length <= current.Tag Then
                current = TextBox66
            ElseIf current Is TextBox63 And TextBox65.TextLength + text.Length <= current.Tag Then
                current = TextBox65
            ElseIf current Is TextBox64 And TextBox66.TextLength + text.Length <= current.Tag Then
                current = TextBox66
            ElseIf current Is TextBox64 And TextBox65.TextLength + text.Length <= current.Tag Then
                current = TextBox65
            ElseIf current Is TextBox64 And TextBox63.TextLength + text.Length <= current.Tag Then
                current = TextBox63
            ElseIf current Is TextBox66 And TextBox65.TextLength + text.Length <= current.Tag Then
                current = TextBox65
            ElseIf current Is TextBox66 And TextBox63.TextLength + text.Length <= current.Tag Then
                current = TextBox63
            ElseIf current Is TextBox66 And TextBox64.TextLength + text.Length <= current.Tag Then
                current = TextBox64
            ElseIf current Is TextBox65 And TextBox63.TextLength + text.Length <= current.Tag Then
                current = TextBox63
            ElseIf current Is TextBox65 And TextBox64.TextLength + text.Length <= current.Tag Then
                current = TextBox64
            ElseIf current Is TextBox65 And TextBox66.TextLength + text.Length <= current.Tag Then
                current = TextBox66
            End If
        End If

        Return current
    End Function

    Private Function getCurrentTextBox(current As TextBox, text As String) As TextBox
        ' Same rotation, over the three-box cycle 61, 60, 62.
        If current Is TextBox61 Then
            current = TextBox60
        ElseIf current Is TextBox60 Then
            current = TextBox62
        ElseIf current Is TextBox62 Then
            current = TextBox61
        End If

        ' Example: Tag is 10, and TextBox61 is passed with 4 characters of text, so the call
        ' rotates to TextBox60. If TextBox60 holds 8 characters (8 + 4 = 12 > 10) and TextBox62
        ' holds 3 (3 + 4 = 7 <= 10), TextBox62 is returned.
        If current.TextLength + text.Length > current.Tag Then

            If current Is TextBox61 And TextBox60.TextLength + text.Length <= current.Tag Then
                current = TextBox60
            ElseIf current Is TextBox61 And TextBox62.TextLength + text.Length <= current.Tag Then
                current = TextBox62
            ElseIf current Is TextBox60 And TextBox62.TextLength + text.Length <= current.Tag Then
                current = TextBox62
            ElseIf current Is TextBox60 And TextBox61.TextLength + text.Length <= current.Tag Then
                current = TextBox61
            ElseIf current Is TextBox62 And TextBox61.TextLength + text.Length <= current.Tag Then
                current = TextBox61
            ElseIf current Is TextBox62 And TextBox60.TextLength + text.Length <= current.Tag Then
                current = TextBox60
            End If

        End If

        Return current
    End Function

End Class
