Partial Public Class DataGridViewColumnHeaderCheckBoxCell
    ''' <summary>
    ''' The state of the header box. Set with notify False, the box only shows the state (as
    ''' after a change of the selected rows); with True it is set as a click would set it, so the
    ''' CheckBoxCheckedChanged handlers apply it to the selected rows.
    ''' </summary>
    Default Public Property Item(notify As Boolean) As Boolean
        Get
            Return Me.Checked
        End Get
        Set(value As Boolean)
            If notify Then
                SetFromCell(value)
            Else
                Me.Checked = value
            End If
        End Set
    End Property
End Class
