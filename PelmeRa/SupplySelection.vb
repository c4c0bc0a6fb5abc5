''' <summary>
''' Layout lives in the designer file; callers fill and read the Public lists.
''' </summary>
Partial Friend Class SupplySelection


End Class
