' Fills an insulation-type combo box and owner-draws each entry with its type and, while the list
' is dropped down, a condition text looked up in USA_Functions. Every selection change is passed
' on as OnChange, including changes made by init itself.
Imports ElectricalOMCommon

Public Class NEC_CableInsulationType
    Public Event OnChange()
    Public Sub init(insul As String())
        Dim _text As String = ComboboxInsulation.SelectedItem
        ComboboxInsulation.BeginUpdate()
        ComboboxInsulation.Items.Clear()
        If insul IsNot Nothing AndAlso insul.Length > 0 Then
            ComboboxInsulation.Items.AddRange(insul)
            ' The earlier selection survives only if the new list still holds it; otherwise the
            ' first entry is chosen, and a Nothing or empty array leaves the box empty.
            If _text IsNot Nothing AndAlso ComboboxInsulation.Items.Contains(_text) Then
                ComboboxInsulation.SelectedItem = _text
            Else
                ComboboxInsulation.SelectedIndex = 0
            End If
        End If
        ComboboxInsulation.EndUpdate()
    End Sub

    Private Sub ComboboxInsulation_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboboxInsulation.DrawItem
        If e.Index < 0 Then
            Exit Sub
        End If

        e.DrawBackground()

        Dim x As Integer = e.Bounds.Location.X
        Dim y As Integer = e.Bounds.Location.Y

        Dim type As String = ComboboxInsulation.Items(e.Index)
        Dim condition As String = USA_Functions.geyInsulationsType_Condition(type)

        TextRenderer.DrawText(e.Graphics, type, e.Font, New Point(x, y), e.ForeColor)

        ' The condition column starts 20 pixels past the item's midpoint, so a 200-pixel-wide item
        ' puts it at x + 120; the closed box shows only the type.
        If ComboboxInsulation.DroppedDown AndAlso condition.Length > 0 Then
            TextRenderer.DrawText(e.Graphics, condition, e.Font, New Point(x + e.Bounds.Width / 2 + 20, y), e.ForeColor)
        End If
    End Sub

    Private Sub ComboboxInsulation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboboxInsulation.SelectedIndexChanged
        RaiseEvent OnChange()
    End Sub

End Class
