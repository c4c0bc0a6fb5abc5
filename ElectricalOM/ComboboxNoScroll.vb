''' <summary>A combo box that does not change its selection with the mouse wheel while closed.</summary>
Public Class ComboboxNoScroll
    Inherits ComboBox

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        If Not DroppedDown Then
            ' Windows Forms passes HandledMouseEventArgs for wheel events. Handled=True stops the
            ' closed list from changing its selection.
            DirectCast(e, HandledMouseEventArgs).Handled = True
        End If
        ' Walks up to the nearest TabPage or Form, or to the topmost parent.
        Dim container As Control = Parent
        Do Until TypeOf container Is TabPage Or TypeOf container Is Form
            If container.Parent Is Nothing Then Exit Do
            container = container.Parent
        Loop
        If container IsNot Nothing Then
            ' Focus moves to the container so that later wheel turns go there instead of to this
            ' box.
            Focus()
            container.Focus()
        End If
    End Sub

End Class
