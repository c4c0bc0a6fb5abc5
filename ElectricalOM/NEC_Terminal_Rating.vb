''' <summary>
''' Rebuilds the terminal-temperature choices through _init, keeping the earlier choice if it is
''' still offered, otherwise picking "75", otherwise the first entry. _under_init is held True
''' during the rebuild so those programmatic selections raise no OnChange.
''' </summary>
Public Class NEC_Terminal_Rating
    Public Event OnChange()
    Friend _editor As Control
    Friend _under_init As Boolean
    Public Function _init(terminals() As String)
        _under_init = True
        ' The selection is saved as text before Items.Clear, which discards it, so it can be
        ' matched against the new list.
        Dim _text As String = Nothing : If ComboBoxTerminalTemp.SelectedItem IsNot Nothing Then _text = ComboBoxTerminalTemp.SelectedItem.ToString()
        ComboBoxTerminalTemp.BeginUpdate()
        ComboBoxTerminalTemp.Enabled = True
        ComboBoxTerminalTemp.Items.Clear()
        ComboBoxTerminalTemp.Items.AddRange(terminals)
        If _text IsNot Nothing AndAlso ComboBoxTerminalTemp.Items.IndexOf(_text) >= 0 Then
            ComboBoxTerminalTemp.SelectedItem = _text
        ElseIf ComboBoxTerminalTemp.Items.Contains("75") Then
            ComboBoxTerminalTemp.SelectedIndex = ComboBoxTerminalTemp.Items.IndexOf("75")
        ElseIf ComboBoxTerminalTemp.Items.Count > 0 Then
            ComboBoxTerminalTemp.SelectedIndex = 0
        End If
        ComboBoxTerminalTemp.EndUpdate()
        _under_init = False
    End Function

    Private Sub ComboBoxTerminalTemp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTerminalTemp.SelectedIndexChanged
        ' Only changes made outside _init reach listeners.
        If _under_init = False Then
            RaiseEvent OnChange()
        End If
    End Sub
End Class
