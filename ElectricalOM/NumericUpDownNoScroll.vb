' A numeric box whose mouse wheel never changes the value; it moves focus to the enclosing tab
' page or form instead.
Imports System.Windows.Forms

Public Class NumericUpDownNoScroll
    Inherits NumericUpDown

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        DirectCast(e, HandledMouseEventArgs).Handled = True
        Dim p As Control = Me.Parent
        ' Climbs the parents until a tab page or form, stopping at the topmost control if neither
        ' is found.
        While Not ((TypeOf p Is TabPage) Or (TypeOf p Is Form))
            If p.Parent Is Nothing Then Exit While
            p = p.Parent
        End While

        If p IsNot Nothing Then
            Me.Focus()
            p.Focus()
        End If
    End Sub
End Class
