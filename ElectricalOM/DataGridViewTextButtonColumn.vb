''' <summary>
''' Handler signature for text-button header cell events, taking their own argument type.
''' </summary>
Public Delegate Sub DataGridViewTextButtonHeaderCellEvenHandler(ByVal sender As Object, ByVal e As DataGridViewTextButtonHeaderCellEventArgs)
