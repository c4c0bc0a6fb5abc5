''' <summary>
''' Layout lives in the designer file; callers fill and read the Public lists.
''' </summary>
Friend Class SupplySelection


End Class
