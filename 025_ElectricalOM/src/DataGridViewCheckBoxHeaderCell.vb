''' <summary>
''' Handler signature for check-box header cell events; any Sub with these parameters can subscribe.
''' </summary>
Public Delegate Sub DataGridViewCheckBoxHeaderCellEvenHandler(ByVal sender As Object, ByVal e As DataGridViewCheckBoxHeaderCellEventArgs)
