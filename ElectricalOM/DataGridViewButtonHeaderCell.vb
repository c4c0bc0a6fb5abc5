''' <summary>
''' Handler signature for button header cell events, carrying their own argument type.
''' </summary>
Public Delegate Sub DataGridViewButtonHeaderCellEvenHandler(ByVal sender As Object, ByVal e As DataGridViewButtonHeaderCellEventArgs)
