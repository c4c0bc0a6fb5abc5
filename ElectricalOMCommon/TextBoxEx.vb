''' <summary>
''' Text box that intercepts a fixed set of key combinations, compared by integer value, and runs
''' the built-in copy, paste, cut, select-all or undo for each one, leaving all other keys to the
''' base class.
''' </summary>
Public Class TextBoxEx
    Inherits System.Windows.Forms.TextBox

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If CInt(keyData) = 131139 Then
            Me.Copy()
            Return True
        ElseIf CInt(keyData) = 131158 Then
            Me.Paste()
            Return True
        ElseIf CInt(keyData) = 131160 Then
            Me.Cut()
            Return True
        ElseIf CInt(keyData) = 131137 Then
            Me.SelectAll()
            Return True
        ElseIf CInt(keyData) = 131162 Then
            Me.Undo()
            Return True
        ElseIf CInt(keyData) = 131161 Then     'redo
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function
End Class
