''' <summary>
''' Edits one containment section through three controls, copying each user edit straight into the
''' section object. Init must run first: it stores the section, the system held in the parent node's
''' Tag, the main form and the node, then fills the controls while UnderInit makes the handlers
''' ignore those changes. After that, each edit raises OnBeforeChange, writes the new value, then
''' raises OnChange. A name edit also relabels the tree node.
''' </summary>
Public Class ContainmentSectionEditor
    Friend _c As ElectricalOMCommon.ContainmentSystem
    Friend _s As ElectricalOMCommon.ContainmentSection
    Friend _tn As TreeNode
    Friend _main As main

    Public Event OnChange()
    Public Event OnBeforeChange()


    Private UnderInit As Boolean = False
    Public Sub Init(el As ElectricalOMCommon.ContainmentSection, m As main, tn As TreeNode)
        UnderInit = True
        _s = el
        ' The parent node's Tag is read as the owning system, so the node must have a parent.
        _c = tn.Parent.Tag
        _main = m
        _tn = tn
        TextBoxName.Text = el.Name
        NumericUpDownSparePercent.Value = el.PercentAllowance
        TextBoxLength.Text = el.Length
        UnderInit = False
    End Sub


    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If UnderInit = False Then
            RaiseEvent OnBeforeChange()

            _s.Name = TextBoxName.Text
            _tn.Text = _s.Name

            RaiseEvent OnChange()
        End If

    End Sub


    Private Sub NumericUpDownSparePercent_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownSparePercent.ValueChanged
        If UnderInit = False Then
            RaiseEvent OnBeforeChange()

            _s.PercentAllowance = NumericUpDownSparePercent.Value

            RaiseEvent OnChange()
        End If
    End Sub


    Private Sub TextBoxLength_TextChanged(sender As Object, e As EventArgs) Handles TextBoxLength.TextChanged
        If UnderInit = False Then
            Dim l As Double
            RaiseEvent OnBeforeChange()
            ' Only a positive number is stored; text such as "0", "-2.5" or "abc" leaves the old
            ' length unchanged, and OnChange is not raised even though OnBeforeChange was.
            If Double.TryParse(TextBoxLength.Text, l) AndAlso l > 0 Then
                _s.Length = l

                RaiseEvent OnChange()
            End If
        End If
    End Sub


End Class
