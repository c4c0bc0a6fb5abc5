''' <summary>
''' Edits a containment system's name: Init stores the system, main form and tree node and fills the
''' text box with UnderInit set so the handler ignores it; afterwards each edit raises
''' OnBeforeChange, copies the text to the system and node label, then raises OnChange.
''' </summary>
Public Class ContainmentSystemEditor
    Friend _c As ElectricalOMCommon.ContainmentSystem
    Friend _tn As TreeNode
    Friend _main As main

    Public Event OnChange()
    Public Event OnBeforeChange()


    Private UnderInit As Boolean = False
    Public Sub Init(el As ElectricalOMCommon.ContainmentSystem, m As main, tn As TreeNode)
        UnderInit = True
        _c = el
        _main = m
        _tn = tn
        TextBoxName.Text = el.Name
        UnderInit = False
    End Sub


    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If UnderInit = False Then
            RaiseEvent OnBeforeChange()

            _c.Name = TextBoxName.Text
            _tn.Text = _c.Name

            RaiseEvent OnChange()
        End If

    End Sub

End Class
